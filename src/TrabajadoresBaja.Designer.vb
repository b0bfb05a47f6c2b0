<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrabajadoresBaja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrabajadoresBaja))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ComboBox4empcub = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxcentcub = New System.Windows.Forms.ComboBox()
        Me.Labeldel = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button2b = New System.Windows.Forms.Button()
        Me.ListBox3VPETTacb = New System.Windows.Forms.ListBox()
        Me.TextBox11VPETTacb = New System.Windows.Forms.TextBox()
        Me.TextBox8VPETTacb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.TextBox2VPETTacb = New System.Windows.Forms.TextBox()
        Me.TextBox1VPETTacb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBox1VPETTacb = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Labelconttrab = New System.Windows.Forms.Label()
        Me.Button3b = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.CheckBoxestructurab = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBoxbajasabiertas = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DateTimePickerba = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridViewtracurb = New System.Windows.Forms.DataGridView()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewtracurb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 647)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1352, 47)
        Me.Panel2.TabIndex = 22
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(11, 647)
        Me.Panel3.TabIndex = 23
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1342, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 647)
        Me.Panel4.TabIndex = 24
        '
        'ComboBox4empcub
        '
        Me.ComboBox4empcub.FormattingEnabled = True
        Me.ComboBox4empcub.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox4empcub.Location = New System.Drawing.Point(22, 32)
        Me.ComboBox4empcub.Name = "ComboBox4empcub"
        Me.ComboBox4empcub.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4empcub.TabIndex = 397
        Me.ComboBox4empcub.Text = "ETT"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(19, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 398
        Me.Label17.Text = "Empresa"
        '
        'ComboBoxcentcub
        '
        Me.ComboBoxcentcub.FormattingEnabled = True
        Me.ComboBoxcentcub.Location = New System.Drawing.Point(124, 32)
        Me.ComboBoxcentcub.Name = "ComboBoxcentcub"
        Me.ComboBoxcentcub.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentcub.TabIndex = 399
        Me.ComboBoxcentcub.Text = "Madrid"
        '
        'Labeldel
        '
        Me.Labeldel.AutoSize = True
        Me.Labeldel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Labeldel.ForeColor = System.Drawing.Color.Black
        Me.Labeldel.Location = New System.Drawing.Point(121, 18)
        Me.Labeldel.Name = "Labeldel"
        Me.Labeldel.Size = New System.Drawing.Size(61, 13)
        Me.Labeldel.TabIndex = 400
        Me.Labeldel.Text = "Delegación"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel5.Controls.Add(Me.Button2b)
        Me.Panel5.Controls.Add(Me.ListBox3VPETTacb)
        Me.Panel5.Controls.Add(Me.TextBox11VPETTacb)
        Me.Panel5.Controls.Add(Me.TextBox8VPETTacb)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.LabelCliente)
        Me.Panel5.Location = New System.Drawing.Point(384, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(371, 111)
        Me.Panel5.TabIndex = 421
        Me.Panel5.Visible = False
        '
        'Button2b
        '
        Me.Button2b.Location = New System.Drawing.Point(255, 23)
        Me.Button2b.Name = "Button2b"
        Me.Button2b.Size = New System.Drawing.Size(48, 20)
        Me.Button2b.TabIndex = 419
        Me.Button2b.Text = "Limpiar"
        Me.Button2b.UseVisualStyleBackColor = True
        '
        'ListBox3VPETTacb
        '
        Me.ListBox3VPETTacb.FormattingEnabled = True
        Me.ListBox3VPETTacb.Location = New System.Drawing.Point(19, 43)
        Me.ListBox3VPETTacb.Name = "ListBox3VPETTacb"
        Me.ListBox3VPETTacb.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3VPETTacb.TabIndex = 417
        Me.ListBox3VPETTacb.Visible = False
        '
        'TextBox11VPETTacb
        '
        Me.TextBox11VPETTacb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTacb.Location = New System.Drawing.Point(319, 50)
        Me.TextBox11VPETTacb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTacb.Name = "TextBox11VPETTacb"
        Me.TextBox11VPETTacb.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTacb.TabIndex = 413
        Me.TextBox11VPETTacb.Visible = False
        '
        'TextBox8VPETTacb
        '
        Me.TextBox8VPETTacb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTacb.Location = New System.Drawing.Point(19, 24)
        Me.TextBox8VPETTacb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTacb.Name = "TextBox8VPETTacb"
        Me.TextBox8VPETTacb.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTacb.TabIndex = 414
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(15, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 415
        Me.Label2.Text = "Cliente"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(4, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(363, 13)
        Me.Label5.TabIndex = 421
        Me.Label5.Text = "(Tanto los cursos como los trabajadores que estan en ese cliente trabajado)"
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.ForeColor = System.Drawing.Color.White
        Me.LabelCliente.Location = New System.Drawing.Point(4, 59)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(299, 13)
        Me.LabelCliente.TabIndex = 420
        Me.LabelCliente.Text = "Si pones cliente, solo salen los cursos asociados a ese cliente"
        '
        'TextBox2VPETTacb
        '
        Me.TextBox2VPETTacb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTacb.Location = New System.Drawing.Point(63, 101)
        Me.TextBox2VPETTacb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTacb.Name = "TextBox2VPETTacb"
        Me.TextBox2VPETTacb.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2VPETTacb.TabIndex = 423
        '
        'TextBox1VPETTacb
        '
        Me.TextBox1VPETTacb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTacb.Location = New System.Drawing.Point(18, 101)
        Me.TextBox1VPETTacb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTacb.Name = "TextBox1VPETTacb"
        Me.TextBox1VPETTacb.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTacb.TabIndex = 422
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(60, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 424
        Me.Label4.Text = "Trabajador"
        '
        'ListBox1VPETTacb
        '
        Me.ListBox1VPETTacb.FormattingEnabled = True
        Me.ListBox1VPETTacb.Location = New System.Drawing.Point(63, 120)
        Me.ListBox1VPETTacb.Name = "ListBox1VPETTacb"
        Me.ListBox1VPETTacb.Size = New System.Drawing.Size(250, 69)
        Me.ListBox1VPETTacb.TabIndex = 425
        Me.ListBox1VPETTacb.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(18, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 20)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Trabajadores"
        '
        'Labelconttrab
        '
        Me.Labelconttrab.AutoSize = True
        Me.Labelconttrab.BackColor = System.Drawing.Color.Transparent
        Me.Labelconttrab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelconttrab.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelconttrab.Location = New System.Drawing.Point(163, 192)
        Me.Labelconttrab.Name = "Labelconttrab"
        Me.Labelconttrab.Size = New System.Drawing.Size(19, 20)
        Me.Labelconttrab.TabIndex = 436
        Me.Labelconttrab.Text = "0"
        '
        'Button3b
        '
        Me.Button3b.Location = New System.Drawing.Point(319, 101)
        Me.Button3b.Name = "Button3b"
        Me.Button3b.Size = New System.Drawing.Size(48, 20)
        Me.Button3b.TabIndex = 420
        Me.Button3b.Text = "Limpiar"
        Me.Button3b.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(953, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(378, 215)
        Me.Panel8.TabIndex = 437
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(262, 16)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(105, 43)
        Me.Button1VPETT.TabIndex = 428
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'CheckBoxestructurab
        '
        Me.CheckBoxestructurab.AutoSize = True
        Me.CheckBoxestructurab.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxestructurab.Location = New System.Drawing.Point(384, 127)
        Me.CheckBoxestructurab.Name = "CheckBoxestructurab"
        Me.CheckBoxestructurab.Size = New System.Drawing.Size(86, 16)
        Me.CheckBoxestructurab.TabIndex = 439
        Me.CheckBoxestructurab.Text = "Solo estructura"
        Me.CheckBoxestructurab.UseVisualStyleBackColor = True
        Me.CheckBoxestructurab.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBoxbajasabiertas)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.DateTimePickerba)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CheckBoxestructurab)
        Me.Panel1.Controls.Add(Me.Button1VPETT)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.Button3b)
        Me.Panel1.Controls.Add(Me.Labelconttrab)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ListBox1VPETTacb)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1VPETTacb)
        Me.Panel1.Controls.Add(Me.TextBox2VPETTacb)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Labeldel)
        Me.Panel1.Controls.Add(Me.ComboBoxcentcub)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBox4empcub)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(11, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1331, 215)
        Me.Panel1.TabIndex = 21
        '
        'CheckBoxbajasabiertas
        '
        Me.CheckBoxbajasabiertas.AutoSize = True
        Me.CheckBoxbajasabiertas.Checked = True
        Me.CheckBoxbajasabiertas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxbajasabiertas.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxbajasabiertas.Location = New System.Drawing.Point(158, 63)
        Me.CheckBoxbajasabiertas.Name = "CheckBoxbajasabiertas"
        Me.CheckBoxbajasabiertas.Size = New System.Drawing.Size(118, 16)
        Me.CheckBoxbajasabiertas.TabIndex = 443
        Me.CheckBoxbajasabiertas.Text = "Solo contratos abiertos"
        Me.CheckBoxbajasabiertas.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(19, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 442
        Me.Label18.Text = "Desde"
        '
        'DateTimePickerba
        '
        Me.DateTimePickerba.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerba.Location = New System.Drawing.Point(63, 60)
        Me.DateTimePickerba.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePickerba.Name = "DateTimePickerba"
        Me.DateTimePickerba.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePickerba.TabIndex = 441
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(378, 163)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 33)
        Me.Label1.TabIndex = 440
        Me.Label1.Text = "Trabajadores de baja"
        '
        'DataGridViewtracurb
        '
        Me.DataGridViewtracurb.AllowUserToAddRows = False
        Me.DataGridViewtracurb.AllowUserToDeleteRows = False
        Me.DataGridViewtracurb.AllowUserToOrderColumns = True
        Me.DataGridViewtracurb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewtracurb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewtracurb.Location = New System.Drawing.Point(11, 215)
        Me.DataGridViewtracurb.Name = "DataGridViewtracurb"
        Me.DataGridViewtracurb.RowHeadersVisible = False
        Me.DataGridViewtracurb.Size = New System.Drawing.Size(1331, 432)
        Me.DataGridViewtracurb.TabIndex = 29
        '
        'TrabajadoresBaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1352, 694)
        Me.Controls.Add(Me.DataGridViewtracurb)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TrabajadoresBaja"
        Me.Text = "TrabajadoresBaja"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewtracurb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ComboBox4empcub As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxcentcub As ComboBox
    Friend WithEvents Labeldel As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button2b As Button
    Friend WithEvents ListBox3VPETTacb As ListBox
    Friend WithEvents TextBox11VPETTacb As TextBox
    Friend WithEvents TextBox8VPETTacb As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents LabelCliente As Label
    Friend WithEvents TextBox2VPETTacb As TextBox
    Friend WithEvents TextBox1VPETTacb As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ListBox1VPETTacb As ListBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Labelconttrab As Label
    Friend WithEvents Button3b As Button
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Button1VPETT As Button
    Friend WithEvents CheckBoxestructurab As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DataGridViewtracurb As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBoxbajasabiertas As CheckBox
    Friend WithEvents Label18 As Label
    Friend WithEvents DateTimePickerba As DateTimePicker
End Class
