<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlAnticipos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlAnticipos))
        Me.DataGridViewanticipos = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Labeltotanti = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1VPETTSCa = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSCa = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Labelantcant = New System.Windows.Forms.Label()
        Me.PictureBoxaanticipo = New System.Windows.Forms.PictureBox()
        Me.CheckBoxantcancel = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxbtra = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBoxbtti = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETTp = New System.Windows.Forms.CheckBox()
        Me.CheckBoxantipend = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxant = New System.Windows.Forms.ComboBox()
        CType(Me.DataGridViewanticipos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBoxaanticipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewanticipos
        '
        Me.DataGridViewanticipos.AllowUserToAddRows = False
        Me.DataGridViewanticipos.AllowUserToDeleteRows = False
        Me.DataGridViewanticipos.AllowUserToOrderColumns = True
        Me.DataGridViewanticipos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewanticipos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewanticipos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewanticipos.EnableHeadersVisualStyles = False
        Me.DataGridViewanticipos.Location = New System.Drawing.Point(13, 115)
        Me.DataGridViewanticipos.Name = "DataGridViewanticipos"
        Me.DataGridViewanticipos.RowHeadersWidth = 25
        Me.DataGridViewanticipos.Size = New System.Drawing.Size(912, 383)
        Me.DataGridViewanticipos.TabIndex = 273
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 498)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(912, 35)
        Me.Panel1.TabIndex = 272
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.Labeltotanti)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(635, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(277, 35)
        Me.Panel6.TabIndex = 123
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 20)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Total anticipos:"
        '
        'Labeltotanti
        '
        Me.Labeltotanti.AutoSize = True
        Me.Labeltotanti.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotanti.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotanti.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotanti.Location = New System.Drawing.Point(193, 7)
        Me.Labeltotanti.Name = "Labeltotanti"
        Me.Labeltotanti.Size = New System.Drawing.Size(19, 20)
        Me.Labeltotanti.TabIndex = 122
        Me.Labeltotanti.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(559, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(247, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de anticipos"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(305, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(925, 115)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 418)
        Me.Panel5.TabIndex = 271
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 115)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 418)
        Me.Panel3.TabIndex = 270
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(202, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(114, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'DateTimePicker1VPETTSCa
        '
        Me.DateTimePicker1VPETTSCa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSCa.Location = New System.Drawing.Point(117, 24)
        Me.DateTimePicker1VPETTSCa.Name = "DateTimePicker1VPETTSCa"
        Me.DateTimePicker1VPETTSCa.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSCa.TabIndex = 68
        '
        'DateTimePicker2VPETTSCa
        '
        Me.DateTimePicker2VPETTSCa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSCa.Location = New System.Drawing.Point(205, 24)
        Me.DateTimePicker2VPETTSCa.Name = "DateTimePicker2VPETTSCa"
        Me.DateTimePicker2VPETTSCa.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSCa.TabIndex = 69
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.PictureBoxaanticipo)
        Me.Panel2.Controls.Add(Me.CheckBoxantcancel)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETTp)
        Me.Panel2.Controls.Add(Me.CheckBoxantipend)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBoxant)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPETTSCa)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPETTSCa)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(938, 115)
        Me.Panel2.TabIndex = 269
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Labelantcant)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(838, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(100, 115)
        Me.Panel4.TabIndex = 337
        '
        'Labelantcant
        '
        Me.Labelantcant.AutoSize = True
        Me.Labelantcant.BackColor = System.Drawing.Color.Transparent
        Me.Labelantcant.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelantcant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelantcant.Location = New System.Drawing.Point(40, 89)
        Me.Labelantcant.Name = "Labelantcant"
        Me.Labelantcant.Size = New System.Drawing.Size(19, 20)
        Me.Labelantcant.TabIndex = 123
        Me.Labelantcant.Text = "0"
        '
        'PictureBoxaanticipo
        '
        Me.PictureBoxaanticipo.BackgroundImage = My.Resources.Resources.BTNLARGOaanti
        Me.PictureBoxaanticipo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxaanticipo.Location = New System.Drawing.Point(564, 70)
        Me.PictureBoxaanticipo.Name = "PictureBoxaanticipo"
        Me.PictureBoxaanticipo.Size = New System.Drawing.Size(175, 37)
        Me.PictureBoxaanticipo.TabIndex = 336
        Me.PictureBoxaanticipo.TabStop = False
        '
        'CheckBoxantcancel
        '
        Me.CheckBoxantcancel.AutoSize = True
        Me.CheckBoxantcancel.Checked = True
        Me.CheckBoxantcancel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxantcancel.Location = New System.Drawing.Point(423, 52)
        Me.CheckBoxantcancel.Name = "CheckBoxantcancel"
        Me.CheckBoxantcancel.Size = New System.Drawing.Size(118, 17)
        Me.CheckBoxantcancel.TabIndex = 335
        Me.CheckBoxantcancel.Text = "Ocultar cancelados"
        Me.CheckBoxantcancel.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.TextBoxbtra)
        Me.Panel7.Controls.Add(Me.ListBox2)
        Me.Panel7.Controls.Add(Me.TextBoxbtti)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(15, 70)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(324, 43)
        Me.Panel7.TabIndex = 334
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(226, 17)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxbtra
        '
        Me.TextBoxbtra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbtra.Location = New System.Drawing.Point(99, 19)
        Me.TextBoxbtra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbtra.Name = "TextBoxbtra"
        Me.TextBoxbtra.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxbtra.TabIndex = 322
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(568, -29)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(205, 82)
        Me.ListBox2.TabIndex = 331
        Me.ListBox2.Visible = False
        '
        'TextBoxbtti
        '
        Me.TextBoxbtti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbtti.Location = New System.Drawing.Point(25, 19)
        Me.TextBoxbtti.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbtti.Name = "TextBoxbtti"
        Me.TextBoxbtti.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxbtti.TabIndex = 321
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(96, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(22, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "SYDANIA"
        '
        'CheckBoxcatVPETTp
        '
        Me.CheckBoxcatVPETTp.AutoSize = True
        Me.CheckBoxcatVPETTp.Checked = True
        Me.CheckBoxcatVPETTp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcatVPETTp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETTp.Location = New System.Drawing.Point(13, 48)
        Me.CheckBoxcatVPETTp.Name = "CheckBoxcatVPETTp"
        Me.CheckBoxcatVPETTp.Size = New System.Drawing.Size(91, 16)
        Me.CheckBoxcatVPETTp.TabIndex = 318
        Me.CheckBoxcatVPETTp.Text = "Ignorar empresa"
        Me.CheckBoxcatVPETTp.UseVisualStyleBackColor = True
        '
        'CheckBoxantipend
        '
        Me.CheckBoxantipend.AutoSize = True
        Me.CheckBoxantipend.Location = New System.Drawing.Point(423, 29)
        Me.CheckBoxantipend.Name = "CheckBoxantipend"
        Me.CheckBoxantipend.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxantipend.TabIndex = 75
        Me.CheckBoxantipend.Text = "Ver solo pendientes"
        Me.CheckBoxantipend.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Empresa"
        '
        'ComboBoxant
        '
        Me.ComboBoxant.FormattingEnabled = True
        Me.ComboBoxant.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxant.Location = New System.Drawing.Point(13, 22)
        Me.ComboBoxant.Name = "ComboBoxant"
        Me.ComboBoxant.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxant.TabIndex = 251
        Me.ComboBoxant.Text = "ETT"
        '
        'ControlAnticipos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 533)
        Me.Controls.Add(Me.DataGridViewanticipos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlAnticipos"
        Me.Text = "Control de Anticipos"
        CType(Me.DataGridViewanticipos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBoxaanticipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewanticipos As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1VPETTSCa As DateTimePicker
    Friend WithEvents DateTimePicker2VPETTSCa As DateTimePicker
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxbtra As TextBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TextBoxbtti As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBoxcatVPETTp As CheckBox
    Friend WithEvents CheckBoxantipend As CheckBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxant As ComboBox
    Friend WithEvents Labeltotanti As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Labelantcant As Label
    Friend WithEvents CheckBoxantcancel As CheckBox
    Friend WithEvents PictureBoxaanticipo As PictureBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel4 As Panel
End Class
