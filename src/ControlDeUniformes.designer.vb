<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlDeUniformes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlDeUniformes))
        Me.CheckBoxcatVPETTpu = New System.Windows.Forms.CheckBox()
        Me.CheckBoxantipendu = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2u = New System.Windows.Forms.Button()
        Me.TextBoxbtrau = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBoxbttiu = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CheckBoxantcancel = New System.Windows.Forms.CheckBox()
        Me.Labelantcantu = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxantu = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1VPETTSCau = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSCau = New System.Windows.Forms.DateTimePicker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Labeltotantiu = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridViewanticiposu = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxquien = New System.Windows.Forms.CheckBox()
        Me.CheckBoxcoste0 = New System.Windows.Forms.CheckBox()
        Me.PictureBoxaanticipou = New System.Windows.Forms.PictureBox()
        Me.Button1u = New System.Windows.Forms.Button()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridViewanticiposu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxaanticipou, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxcatVPETTpu
        '
        Me.CheckBoxcatVPETTpu.AutoSize = True
        Me.CheckBoxcatVPETTpu.Checked = True
        Me.CheckBoxcatVPETTpu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcatVPETTpu.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETTpu.Location = New System.Drawing.Point(13, 48)
        Me.CheckBoxcatVPETTpu.Name = "CheckBoxcatVPETTpu"
        Me.CheckBoxcatVPETTpu.Size = New System.Drawing.Size(91, 16)
        Me.CheckBoxcatVPETTpu.TabIndex = 318
        Me.CheckBoxcatVPETTpu.Text = "Ignorar empresa"
        Me.CheckBoxcatVPETTpu.UseVisualStyleBackColor = True
        '
        'CheckBoxantipendu
        '
        Me.CheckBoxantipendu.AutoSize = True
        Me.CheckBoxantipendu.Checked = True
        Me.CheckBoxantipendu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxantipendu.Location = New System.Drawing.Point(423, 9)
        Me.CheckBoxantipendu.Name = "CheckBoxantipendu"
        Me.CheckBoxantipendu.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxantipendu.TabIndex = 75
        Me.CheckBoxantipendu.Text = "Ver solo pendientes"
        Me.CheckBoxantipendu.UseVisualStyleBackColor = True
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(559, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de uniformes"
        '
        'Button2u
        '
        Me.Button2u.Location = New System.Drawing.Point(226, 17)
        Me.Button2u.Name = "Button2u"
        Me.Button2u.Size = New System.Drawing.Size(75, 23)
        Me.Button2u.TabIndex = 329
        Me.Button2u.Text = "Limpiar"
        Me.Button2u.UseVisualStyleBackColor = True
        '
        'TextBoxbtrau
        '
        Me.TextBoxbtrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbtrau.Location = New System.Drawing.Point(99, 19)
        Me.TextBoxbtrau.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbtrau.Name = "TextBoxbtrau"
        Me.TextBoxbtrau.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxbtrau.TabIndex = 322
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
        'TextBoxbttiu
        '
        Me.TextBoxbttiu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbttiu.Location = New System.Drawing.Point(25, 19)
        Me.TextBoxbttiu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbttiu.Name = "TextBoxbttiu"
        Me.TextBoxbttiu.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxbttiu.TabIndex = 321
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
        'CheckBoxantcancel
        '
        Me.CheckBoxantcancel.AutoSize = True
        Me.CheckBoxantcancel.Location = New System.Drawing.Point(423, 55)
        Me.CheckBoxantcancel.Name = "CheckBoxantcancel"
        Me.CheckBoxantcancel.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxantcancel.TabIndex = 335
        Me.CheckBoxantcancel.Text = "Ver las prendas"
        Me.CheckBoxantcancel.UseVisualStyleBackColor = True
        '
        'Labelantcantu
        '
        Me.Labelantcantu.AutoSize = True
        Me.Labelantcantu.BackColor = System.Drawing.Color.Transparent
        Me.Labelantcantu.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelantcantu.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelantcantu.Location = New System.Drawing.Point(783, 89)
        Me.Labelantcantu.Name = "Labelantcantu"
        Me.Labelantcantu.Size = New System.Drawing.Size(19, 19)
        Me.Labelantcantu.TabIndex = 123
        Me.Labelantcantu.Text = "0"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2u)
        Me.Panel7.Controls.Add(Me.TextBoxbtrau)
        Me.Panel7.Controls.Add(Me.ListBox2)
        Me.Panel7.Controls.Add(Me.TextBoxbttiu)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(15, 70)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(324, 43)
        Me.Panel7.TabIndex = 334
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
        'ComboBoxantu
        '
        Me.ComboBoxantu.FormattingEnabled = True
        Me.ComboBoxantu.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "GALVONOR", "HORECA"})
        Me.ComboBoxantu.Location = New System.Drawing.Point(13, 22)
        Me.ComboBoxantu.Name = "ComboBoxantu"
        Me.ComboBoxantu.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxantu.TabIndex = 251
        Me.ComboBoxantu.Text = "ETT"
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
        'DateTimePicker1VPETTSCau
        '
        Me.DateTimePicker1VPETTSCau.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSCau.Location = New System.Drawing.Point(117, 24)
        Me.DateTimePicker1VPETTSCau.Name = "DateTimePicker1VPETTSCau"
        Me.DateTimePicker1VPETTSCau.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSCau.TabIndex = 68
        '
        'DateTimePicker2VPETTSCau
        '
        Me.DateTimePicker2VPETTSCau.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSCau.Location = New System.Drawing.Point(205, 24)
        Me.DateTimePicker2VPETTSCau.Name = "DateTimePicker2VPETTSCau"
        Me.DateTimePicker2VPETTSCau.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSCau.TabIndex = 69
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(822, 115)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 423)
        Me.Panel5.TabIndex = 276
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 115)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 423)
        Me.Panel3.TabIndex = 275
        '
        'Labeltotantiu
        '
        Me.Labeltotantiu.AutoSize = True
        Me.Labeltotantiu.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotantiu.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotantiu.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotantiu.Location = New System.Drawing.Point(609, 7)
        Me.Labeltotantiu.Name = "Labeltotantiu"
        Me.Labeltotantiu.Size = New System.Drawing.Size(19, 19)
        Me.Labeltotantiu.TabIndex = 122
        Me.Labeltotantiu.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(419, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 19)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Total uniformes:"
        '
        'DataGridViewanticiposu
        '
        Me.DataGridViewanticiposu.AllowUserToAddRows = False
        Me.DataGridViewanticiposu.AllowUserToDeleteRows = False
        Me.DataGridViewanticiposu.AllowUserToOrderColumns = True
        Me.DataGridViewanticiposu.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewanticiposu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewanticiposu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewanticiposu.EnableHeadersVisualStyles = False
        Me.DataGridViewanticiposu.Location = New System.Drawing.Point(0, 115)
        Me.DataGridViewanticiposu.Name = "DataGridViewanticiposu"
        Me.DataGridViewanticiposu.RowHeadersWidth = 25
        Me.DataGridViewanticiposu.Size = New System.Drawing.Size(835, 423)
        Me.DataGridViewanticiposu.TabIndex = 278
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Labeltotantiu)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 538)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(835, 35)
        Me.Panel1.TabIndex = 277
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxquien)
        Me.Panel2.Controls.Add(Me.CheckBoxcoste0)
        Me.Panel2.Controls.Add(Me.PictureBoxaanticipou)
        Me.Panel2.Controls.Add(Me.CheckBoxantcancel)
        Me.Panel2.Controls.Add(Me.Labelantcantu)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1u)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETTpu)
        Me.Panel2.Controls.Add(Me.CheckBoxantipendu)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBoxantu)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPETTSCau)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPETTSCau)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(835, 115)
        Me.Panel2.TabIndex = 274
        '
        'CheckBoxquien
        '
        Me.CheckBoxquien.AutoSize = True
        Me.CheckBoxquien.Location = New System.Drawing.Point(423, 78)
        Me.CheckBoxquien.Name = "CheckBoxquien"
        Me.CheckBoxquien.Size = New System.Drawing.Size(104, 17)
        Me.CheckBoxquien.TabIndex = 338
        Me.CheckBoxquien.Text = "Ver quien las dio"
        Me.CheckBoxquien.UseVisualStyleBackColor = True
        '
        'CheckBoxcoste0
        '
        Me.CheckBoxcoste0.AutoSize = True
        Me.CheckBoxcoste0.Location = New System.Drawing.Point(423, 32)
        Me.CheckBoxcoste0.Name = "CheckBoxcoste0"
        Me.CheckBoxcoste0.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxcoste0.TabIndex = 337
        Me.CheckBoxcoste0.Text = "Ver solo coste 0"
        Me.CheckBoxcoste0.UseVisualStyleBackColor = True
        '
        'PictureBoxaanticipou
        '
        Me.PictureBoxaanticipou.BackgroundImage = My.Resources.Resources.BTNLARGOaun1
        Me.PictureBoxaanticipou.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxaanticipou.Location = New System.Drawing.Point(583, 55)
        Me.PictureBoxaanticipou.Name = "PictureBoxaanticipou"
        Me.PictureBoxaanticipou.Size = New System.Drawing.Size(175, 37)
        Me.PictureBoxaanticipou.TabIndex = 336
        Me.PictureBoxaanticipou.TabStop = False
        '
        'Button1u
        '
        Me.Button1u.BackColor = System.Drawing.Color.Transparent
        Me.Button1u.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1u.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1u.FlatAppearance.BorderSize = 0
        Me.Button1u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1u.Location = New System.Drawing.Point(305, 16)
        Me.Button1u.Name = "Button1u"
        Me.Button1u.Size = New System.Drawing.Size(100, 35)
        Me.Button1u.TabIndex = 84
        Me.Button1u.UseVisualStyleBackColor = False
        '
        'ControlDeUniformes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(835, 573)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DataGridViewanticiposu)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlDeUniformes"
        Me.Text = "Control De Uniformes"
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridViewanticiposu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxaanticipou, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBoxaanticipou As PictureBox
    Friend WithEvents CheckBoxcatVPETTpu As CheckBox
    Friend WithEvents CheckBoxantipendu As CheckBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1u As Button
    Friend WithEvents Button2u As Button
    Friend WithEvents TextBoxbtrau As TextBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TextBoxbttiu As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CheckBoxantcancel As CheckBox
    Friend WithEvents Labelantcantu As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxantu As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1VPETTSCau As DateTimePicker
    Friend WithEvents DateTimePicker2VPETTSCau As DateTimePicker
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Labeltotantiu As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents DataGridViewanticiposu As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckBoxcoste0 As CheckBox
    Friend WithEvents CheckBoxquien As CheckBox
End Class
