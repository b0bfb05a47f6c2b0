<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlHorasDobles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlHorasDobles))
        Me.DataGridViewhd = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Labelcuhd = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LabelTotHD = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxsolo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxexcluir = New System.Windows.Forms.TextBox()
        Me.CheckBoxdia1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpisos = New System.Windows.Forms.CheckBox()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBoxañohd = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        CType(Me.DataGridViewhd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewhd
        '
        Me.DataGridViewhd.AllowUserToAddRows = False
        Me.DataGridViewhd.AllowUserToDeleteRows = False
        Me.DataGridViewhd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewhd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewhd.EnableHeadersVisualStyles = False
        Me.DataGridViewhd.Location = New System.Drawing.Point(13, 101)
        Me.DataGridViewhd.Name = "DataGridViewhd"
        Me.DataGridViewhd.ReadOnly = True
        Me.DataGridViewhd.RowHeadersVisible = False
        Me.DataGridViewhd.RowHeadersWidth = 5
        Me.DataGridViewhd.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewhd.Size = New System.Drawing.Size(1106, 521)
        Me.DataGridViewhd.TabIndex = 280
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Labelcuhd)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.LabelTotHD)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 622)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1106, 42)
        Me.Panel1.TabIndex = 279
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(6, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(615, 19)
        Me.Label6.TabIndex = 288
        Me.Label6.Text = "Las que estan amarillo no estan verificadas por administración y no se doblan"
        '
        'Labelcuhd
        '
        Me.Labelcuhd.AutoSize = True
        Me.Labelcuhd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcuhd.ForeColor = System.Drawing.Color.Black
        Me.Labelcuhd.Location = New System.Drawing.Point(778, 12)
        Me.Labelcuhd.Name = "Labelcuhd"
        Me.Labelcuhd.Size = New System.Drawing.Size(15, 16)
        Me.Labelcuhd.TabIndex = 287
        Me.Labelcuhd.Text = "0"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.BTNNEGROGUARDAR
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(841, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 286
        Me.Button2.UseVisualStyleBackColor = False
        '
        'LabelTotHD
        '
        Me.LabelTotHD.AutoSize = True
        Me.LabelTotHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTotHD.ForeColor = System.Drawing.Color.Black
        Me.LabelTotHD.Location = New System.Drawing.Point(1036, 12)
        Me.LabelTotHD.Name = "LabelTotHD"
        Me.LabelTotHD.Size = New System.Drawing.Size(15, 16)
        Me.LabelTotHD.TabIndex = 272
        Me.LabelTotHD.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(747, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de horas dobles"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(106, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TextBoxsolo)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxexcluir)
        Me.Panel2.Controls.Add(Me.CheckBoxdia1)
        Me.Panel2.Controls.Add(Me.CheckBoxpisos)
        Me.Panel2.Controls.Add(Me.PictureBox2expy)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.ComboBoxañohd)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1106, 101)
        Me.Panel2.TabIndex = 276
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(333, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(229, 16)
        Me.Label5.TabIndex = 291
        Me.Label5.Text = "Solo el cliente (separados por coma)"
        '
        'TextBoxsolo
        '
        Me.TextBoxsolo.Location = New System.Drawing.Point(337, 75)
        Me.TextBoxsolo.Name = "TextBoxsolo"
        Me.TextBoxsolo.Size = New System.Drawing.Size(146, 20)
        Me.TextBoxsolo.TabIndex = 290
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(333, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 16)
        Me.Label4.TabIndex = 289
        Me.Label4.Text = "Excluir cliente (separados por coma)"
        '
        'TextBoxexcluir
        '
        Me.TextBoxexcluir.Location = New System.Drawing.Point(337, 27)
        Me.TextBoxexcluir.Name = "TextBoxexcluir"
        Me.TextBoxexcluir.Size = New System.Drawing.Size(146, 20)
        Me.TextBoxexcluir.TabIndex = 288
        '
        'CheckBoxdia1
        '
        Me.CheckBoxdia1.AutoSize = True
        Me.CheckBoxdia1.Location = New System.Drawing.Point(226, 51)
        Me.CheckBoxdia1.Name = "CheckBoxdia1"
        Me.CheckBoxdia1.Size = New System.Drawing.Size(90, 17)
        Me.CheckBoxdia1.TabIndex = 287
        Me.CheckBoxdia1.Text = "Ver solo dia 1"
        Me.CheckBoxdia1.UseVisualStyleBackColor = True
        '
        'CheckBoxpisos
        '
        Me.CheckBoxpisos.AutoSize = True
        Me.CheckBoxpisos.Location = New System.Drawing.Point(226, 29)
        Me.CheckBoxpisos.Name = "CheckBoxpisos"
        Me.CheckBoxpisos.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxpisos.TabIndex = 286
        Me.CheckBoxpisos.Text = "Ver solo pisos"
        Me.CheckBoxpisos.UseVisualStyleBackColor = True
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(568, 25)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(48, 46)
        Me.PictureBox2expy.TabIndex = 285
        Me.PictureBox2expy.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(788, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 19)
        Me.Label2.TabIndex = 271
        Me.Label2.Text = "de 18:00 a 18:00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(637, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(453, 19)
        Me.Label3.TabIndex = 270
        Me.Label3.Text = "Se aplicará a los dias 24, 25, 31 de diciembre y 1 de enero"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(15, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 269
        Me.Label8.Text = "Año"
        '
        'ComboBoxañohd
        '
        Me.ComboBoxañohd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxañohd.FormattingEnabled = True
        Me.ComboBoxañohd.Location = New System.Drawing.Point(18, 31)
        Me.ComboBoxañohd.Name = "ComboBoxañohd"
        Me.ComboBoxañohd.Size = New System.Drawing.Size(72, 24)
        Me.ComboBoxañohd.TabIndex = 267
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1119, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 664)
        Me.Panel5.TabIndex = 278
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 664)
        Me.Panel3.TabIndex = 277
        '
        'ControlHorasDobles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1132, 664)
        Me.Controls.Add(Me.DataGridViewhd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlHorasDobles"
        Me.Text = "Control Horas Dobles"
        CType(Me.DataGridViewhd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewhd As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxañohd As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelTotHD As System.Windows.Forms.Label
    Friend WithEvents PictureBox2expy As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Labelcuhd As System.Windows.Forms.Label
    Friend WithEvents CheckBoxpisos As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdia1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxexcluir As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxsolo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As Label
End Class
