<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Incidencias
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Incidencias))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonGuaI = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1I = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ListBox3NPII = New System.Windows.Forms.ListBox()
        Me.TextBox11NPII = New System.Windows.Forms.TextBox()
        Me.TextBox8NPII = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBoxcentcuI = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4empcuI = New System.Windows.Forms.ComboBox()
        Me.LabelCantInci = New System.Windows.Forms.Label()
        Me.CheckBox5I = New System.Windows.Forms.CheckBox()
        Me.CheckBox4I = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.LabelNomTrab = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxoBSERVAI = New System.Windows.Forms.TextBox()
        Me.DataGridViewInci = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.DataGridViewInci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ButtonGuaI)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 784)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1413, 40)
        Me.Panel1.TabIndex = 274
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(728, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 121
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(340, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Incidencias por trabajadores"
        '
        'ButtonGuaI
        '
        Me.ButtonGuaI.BackColor = System.Drawing.Color.Transparent
        Me.ButtonGuaI.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.ButtonGuaI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonGuaI.FlatAppearance.BorderSize = 0
        Me.ButtonGuaI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGuaI.Location = New System.Drawing.Point(834, 3)
        Me.ButtonGuaI.Name = "ButtonGuaI"
        Me.ButtonGuaI.Size = New System.Drawing.Size(100, 35)
        Me.ButtonGuaI.TabIndex = 84
        Me.ButtonGuaI.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1426, 231)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 593)
        Me.Panel5.TabIndex = 273
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 231)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 593)
        Me.Panel3.TabIndex = 272
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Fecha incidencia"
        '
        'DateTimePicker1I
        '
        Me.DateTimePicker1I.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1I.Location = New System.Drawing.Point(13, 21)
        Me.DateTimePicker1I.Name = "DateTimePicker1I"
        Me.DateTimePicker1I.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1I.TabIndex = 68
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.ListBox3NPII)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.LabelNomTrab)
        Me.Panel2.Controls.Add(Me.TextBox11NPII)
        Me.Panel2.Controls.Add(Me.TextBox8NPII)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ComboBoxcentcuI)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4empcuI)
        Me.Panel2.Controls.Add(Me.LabelCantInci)
        Me.Panel2.Controls.Add(Me.CheckBox5I)
        Me.Panel2.Controls.Add(Me.CheckBox4I)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TextBoxoBSERVAI)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePicker1I)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1439, 231)
        Me.Panel2.TabIndex = 271
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(363, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 427
        Me.Label4.Text = "Cliente"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(320, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 426
        Me.Label11.Text = "Codigo"
        '
        'ListBox3NPII
        '
        Me.ListBox3NPII.FormattingEnabled = True
        Me.ListBox3NPII.Location = New System.Drawing.Point(366, 40)
        Me.ListBox3NPII.Name = "ListBox3NPII"
        Me.ListBox3NPII.Size = New System.Drawing.Size(290, 82)
        Me.ListBox3NPII.TabIndex = 423
        Me.ListBox3NPII.Visible = False
        '
        'TextBox11NPII
        '
        Me.TextBox11NPII.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11NPII.Location = New System.Drawing.Point(323, 19)
        Me.TextBox11NPII.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11NPII.Name = "TextBox11NPII"
        Me.TextBox11NPII.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11NPII.TabIndex = 424
        Me.TextBox11NPII.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8NPII
        '
        Me.TextBox8NPII.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8NPII.Location = New System.Drawing.Point(366, 19)
        Me.TextBox8NPII.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8NPII.Name = "TextBox8NPII"
        Me.TextBox8NPII.Size = New System.Drawing.Size(290, 22)
        Me.TextBox8NPII.TabIndex = 425
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(207, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 422
        Me.Label12.Text = "Delegación"
        '
        'ComboBoxcentcuI
        '
        Me.ComboBoxcentcuI.FormattingEnabled = True
        Me.ComboBoxcentcuI.Items.AddRange(New Object() {"Madrid", "Sevilla", "Malaga", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBoxcentcuI.Location = New System.Drawing.Point(210, 21)
        Me.ComboBoxcentcuI.Name = "ComboBoxcentcuI"
        Me.ComboBoxcentcuI.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentcuI.TabIndex = 421
        Me.ComboBoxcentcuI.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(105, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 420
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4empcuI
        '
        Me.ComboBox4empcuI.FormattingEnabled = True
        Me.ComboBox4empcuI.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox4empcuI.Location = New System.Drawing.Point(108, 21)
        Me.ComboBox4empcuI.Name = "ComboBox4empcuI"
        Me.ComboBox4empcuI.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4empcuI.TabIndex = 419
        Me.ComboBox4empcuI.Text = "ETT"
        '
        'LabelCantInci
        '
        Me.LabelCantInci.AutoSize = True
        Me.LabelCantInci.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCantInci.Location = New System.Drawing.Point(921, 213)
        Me.LabelCantInci.Name = "LabelCantInci"
        Me.LabelCantInci.Size = New System.Drawing.Size(13, 13)
        Me.LabelCantInci.TabIndex = 276
        Me.LabelCantInci.Text = "0"
        '
        'CheckBox5I
        '
        Me.CheckBox5I.AutoSize = True
        Me.CheckBox5I.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5I.Location = New System.Drawing.Point(16, 115)
        Me.CheckBox5I.Name = "CheckBox5I"
        Me.CheckBox5I.Size = New System.Drawing.Size(66, 20)
        Me.CheckBox5I.TabIndex = 275
        Me.CheckBox5I.Text = "Pisos"
        Me.CheckBox5I.UseVisualStyleBackColor = True
        '
        'CheckBox4I
        '
        Me.CheckBox4I.AutoSize = True
        Me.CheckBox4I.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4I.Location = New System.Drawing.Point(16, 91)
        Me.CheckBox4I.Name = "CheckBox4I"
        Me.CheckBox4I.Size = New System.Drawing.Size(119, 20)
        Me.CheckBox4I.TabIndex = 274
        Me.CheckBox4I.Text = "Restauración"
        Me.CheckBox4I.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBox1)
        Me.Panel6.Controls.Add(Me.CheckBox6)
        Me.Panel6.Controls.Add(Me.CheckBox7)
        Me.Panel6.Controls.Add(Me.CheckBox3)
        Me.Panel6.Controls.Add(Me.CheckBox2)
        Me.Panel6.Location = New System.Drawing.Point(674, 19)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(355, 108)
        Me.Panel6.TabIndex = 273
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Yellow
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(3, 42)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(69, 20)
        Me.CheckBox1.TabIndex = 267
        Me.CheckBox1.Text = "Grave"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.BackColor = System.Drawing.Color.Red
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.Location = New System.Drawing.Point(3, 62)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(340, 20)
        Me.CheckBox6.TabIndex = 265
        Me.CheckBox6.Text = "Vetado (No puede ir a un cliente en concreto)"
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.BackColor = System.Drawing.Color.SteelBlue
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(3, 82)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(252, 20)
        Me.CheckBox7.TabIndex = 266
        Me.CheckBox7.Text = "NTS (No trabaja mas en Privavia)"
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(3, 2)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(106, 20)
        Me.CheckBox3.TabIndex = 75
        Me.CheckBox3.Text = "Comentarío"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.LawnGreen
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(3, 22)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(61, 20)
        Me.CheckBox2.TabIndex = 73
        Me.CheckBox2.Text = "Leve"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'LabelNomTrab
        '
        Me.LabelNomTrab.AutoSize = True
        Me.LabelNomTrab.BackColor = System.Drawing.Color.Transparent
        Me.LabelNomTrab.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNomTrab.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelNomTrab.Location = New System.Drawing.Point(118, 62)
        Me.LabelNomTrab.Name = "LabelNomTrab"
        Me.LabelNomTrab.Size = New System.Drawing.Size(16, 19)
        Me.LabelNomTrab.TabIndex = 272
        Me.LabelNomTrab.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(17, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 19)
        Me.Label9.TabIndex = 271
        Me.Label9.Text = "Trabajador"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(676, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 270
        Me.Label8.Text = "Tipo de incidencia"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(12, 209)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(213, 19)
        Me.Label7.TabIndex = 268
        Me.Label7.Text = "Incidencias del trabajador"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 267
        Me.Label5.Text = "Observación"
        '
        'TextBoxoBSERVAI
        '
        Me.TextBoxoBSERVAI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxoBSERVAI.Location = New System.Drawing.Point(16, 153)
        Me.TextBoxoBSERVAI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxoBSERVAI.Multiline = True
        Me.TextBoxoBSERVAI.Name = "TextBoxoBSERVAI"
        Me.TextBoxoBSERVAI.Size = New System.Drawing.Size(934, 52)
        Me.TextBoxoBSERVAI.TabIndex = 266
        '
        'DataGridViewInci
        '
        Me.DataGridViewInci.AllowUserToAddRows = False
        Me.DataGridViewInci.AllowUserToDeleteRows = False
        Me.DataGridViewInci.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewInci.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewInci.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewInci.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewInci.Location = New System.Drawing.Point(13, 231)
        Me.DataGridViewInci.Name = "DataGridViewInci"
        Me.DataGridViewInci.ReadOnly = True
        Me.DataGridViewInci.RowHeadersWidth = 20
        Me.DataGridViewInci.Size = New System.Drawing.Size(1413, 553)
        Me.DataGridViewInci.TabIndex = 275
        '
        'Incidencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1439, 824)
        Me.Controls.Add(Me.DataGridViewInci)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Incidencias"
        Me.Text = "Incidencias"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.DataGridViewInci, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonGuaI As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1I As DateTimePicker
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxoBSERVAI As TextBox
    Friend WithEvents LabelNomTrab As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox5I As CheckBox
    Friend WithEvents CheckBox4I As CheckBox
    Friend WithEvents LabelCantInci As Label
    Friend WithEvents DataGridViewInci As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ListBox3NPII As ListBox
    Friend WithEvents TextBox11NPII As TextBox
    Friend WithEvents TextBox8NPII As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ComboBoxcentcuI As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4empcuI As ComboBox
End Class
