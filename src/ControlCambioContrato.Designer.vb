<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlCambioContrato
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlCambioContrato))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxNomCat = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxIdCat = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DateTimePickercc1 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxcchoras = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxcccontrato = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBoxcc1 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxcc1 = New System.Windows.Forms.TextBox()
        Me.TextBoxcc2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1bs = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxcc1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxccemp1 = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridcamcontra = New System.Windows.Forms.DataGridView()
        Me.DateTimeDesCont = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1bs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridcamcontra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.DateTimeDesCont)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.ListBoxcc1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBoxcc1)
        Me.Panel2.Controls.Add(Me.TextBoxcc2)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox1bs)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBoxcc1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBoxccemp1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1225, 134)
        Me.Panel2.TabIndex = 131
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBoxNomCat)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.TextBoxIdCat)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.DateTimePickercc1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBoxcchoras)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TextBoxcccontrato)
        Me.Panel1.Location = New System.Drawing.Point(726, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(487, 113)
        Me.Panel1.TabIndex = 444
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(8, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 15)
        Me.Label10.TabIndex = 452
        Me.Label10.Text = "DATOS EN SG"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightGray
        Me.Button2.Location = New System.Drawing.Point(304, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(176, 23)
        Me.Button2.TabIndex = 451
        Me.Button2.Text = "Cambiar datos de SYDANIA a SG"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(83, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 450
        Me.Label8.Text = "Categoría"
        '
        'TextBoxNomCat
        '
        Me.TextBoxNomCat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxNomCat.Location = New System.Drawing.Point(86, 66)
        Me.TextBoxNomCat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxNomCat.Name = "TextBoxNomCat"
        Me.TextBoxNomCat.Size = New System.Drawing.Size(242, 20)
        Me.TextBoxNomCat.TabIndex = 449
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(8, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 448
        Me.Label9.Text = "ID Categoría"
        '
        'TextBoxIdCat
        '
        Me.TextBoxIdCat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxIdCat.Location = New System.Drawing.Point(8, 66)
        Me.TextBoxIdCat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxIdCat.Name = "TextBoxIdCat"
        Me.TextBoxIdCat.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxIdCat.TabIndex = 447
        Me.TextBoxIdCat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(392, 78)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 27)
        Me.PictureBox1.TabIndex = 445
        Me.PictureBox1.TabStop = False
        '
        'DateTimePickercc1
        '
        Me.DateTimePickercc1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercc1.Location = New System.Drawing.Point(143, 25)
        Me.DateTimePickercc1.Name = "DateTimePickercc1"
        Me.DateTimePickercc1.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercc1.TabIndex = 446
        Me.DateTimePickercc1.Value = New Date(2024, 11, 11, 10, 40, 16, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(140, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(263, 13)
        Me.Label7.TabIndex = 445
        Me.Label7.Text = "Fecha desde donde aplicar cambios en las presencias"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(83, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 444
        Me.Label6.Text = "Horas"
        '
        'TextBoxcchoras
        '
        Me.TextBoxcchoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcchoras.Location = New System.Drawing.Point(86, 25)
        Me.TextBoxcchoras.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcchoras.Name = "TextBoxcchoras"
        Me.TextBoxcchoras.Size = New System.Drawing.Size(43, 20)
        Me.TextBoxcchoras.TabIndex = 443
        Me.TextBoxcchoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 442
        Me.Label5.Text = "Nº Contrato"
        '
        'TextBoxcccontrato
        '
        Me.TextBoxcccontrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcccontrato.Location = New System.Drawing.Point(8, 25)
        Me.TextBoxcccontrato.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcccontrato.Name = "TextBoxcccontrato"
        Me.TextBoxcccontrato.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxcccontrato.TabIndex = 440
        Me.TextBoxcccontrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(532, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 20)
        Me.Button1.TabIndex = 443
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBoxcc1
        '
        Me.ListBoxcc1.FormattingEnabled = True
        Me.ListBoxcc1.Location = New System.Drawing.Point(276, 44)
        Me.ListBoxcc1.Name = "ListBoxcc1"
        Me.ListBoxcc1.Size = New System.Drawing.Size(250, 82)
        Me.ListBoxcc1.TabIndex = 442
        Me.ListBoxcc1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(273, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 441
        Me.Label3.Text = "Trabajador"
        '
        'TextBoxcc1
        '
        Me.TextBoxcc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcc1.Location = New System.Drawing.Point(231, 25)
        Me.TextBoxcc1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcc1.Name = "TextBoxcc1"
        Me.TextBoxcc1.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxcc1.TabIndex = 439
        '
        'TextBoxcc2
        '
        Me.TextBoxcc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcc2.Location = New System.Drawing.Point(276, 25)
        Me.TextBoxcc2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcc2.Name = "TextBoxcc2"
        Me.TextBoxcc2.Size = New System.Drawing.Size(250, 20)
        Me.TextBoxcc2.TabIndex = 440
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(12, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(238, 20)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Cambio datos contratos fijos"
        '
        'PictureBox1bs
        '
        Me.PictureBox1bs.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1bs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1bs.Location = New System.Drawing.Point(532, 51)
        Me.PictureBox1bs.Name = "PictureBox1bs"
        Me.PictureBox1bs.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1bs.TabIndex = 22
        Me.PictureBox1bs.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(112, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBoxcc1
        '
        Me.ComboBoxcc1.FormattingEnabled = True
        Me.ComboBoxcc1.Location = New System.Drawing.Point(115, 25)
        Me.ComboBoxcc1.Name = "ComboBoxcc1"
        Me.ComboBoxcc1.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcc1.TabIndex = 182
        Me.ComboBoxcc1.Text = "Madrid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 183
        Me.Label2.Text = "Empresa"
        '
        'ComboBoxccemp1
        '
        Me.ComboBoxccemp1.FormattingEnabled = True
        Me.ComboBoxccemp1.Items.AddRange(New Object() {"EVVOMEX", "ETT", "OUTSOURCING", "GALVONOR", "HORECA"})
        Me.ComboBoxccemp1.Location = New System.Drawing.Point(15, 25)
        Me.ComboBoxccemp1.Name = "ComboBoxccemp1"
        Me.ComboBoxccemp1.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxccemp1.TabIndex = 181
        Me.ComboBoxccemp1.Text = "EVVOMEX"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 134)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 599)
        Me.Panel3.TabIndex = 132
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1215, 134)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 599)
        Me.Panel4.TabIndex = 133
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(10, 722)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1205, 11)
        Me.Panel5.TabIndex = 134
        '
        'DataGridcamcontra
        '
        Me.DataGridcamcontra.AllowUserToAddRows = False
        Me.DataGridcamcontra.AllowUserToDeleteRows = False
        Me.DataGridcamcontra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridcamcontra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridcamcontra.EnableHeadersVisualStyles = False
        Me.DataGridcamcontra.Location = New System.Drawing.Point(10, 134)
        Me.DataGridcamcontra.Name = "DataGridcamcontra"
        Me.DataGridcamcontra.RowHeadersWidth = 25
        Me.DataGridcamcontra.Size = New System.Drawing.Size(1205, 588)
        Me.DataGridcamcontra.TabIndex = 135
        '
        'DateTimeDesCont
        '
        Me.DateTimeDesCont.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDesCont.Location = New System.Drawing.Point(55, 87)
        Me.DateTimeDesCont.Name = "DateTimeDesCont"
        Me.DateTimeDesCont.Size = New System.Drawing.Size(102, 20)
        Me.DateTimeDesCont.TabIndex = 445
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(11, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 446
        Me.Label11.Text = "Desde"
        '
        'ControlCambioContrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1225, 733)
        Me.Controls.Add(Me.DataGridcamcontra)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlCambioContrato"
        Me.Text = "Control Cambio Contrato"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1bs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridcamcontra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox1bs As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxcc1 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxccemp1 As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxcchoras As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxcccontrato As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ListBoxcc1 As ListBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxcc1 As TextBox
    Friend WithEvents TextBoxcc2 As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents DateTimePickercc1 As DateTimePicker
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents DataGridcamcontra As DataGridView
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxNomCat As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxIdCat As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents DateTimeDesCont As DateTimePicker
End Class
