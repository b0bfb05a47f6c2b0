<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diascotizados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(diascotizados))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxtrad = New System.Windows.Forms.TextBox()
        Me.TextBoxttid = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBarcx1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBoxDPTODZ = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Checkvercatego = New System.Windows.Forms.CheckBox()
        Me.DateTimePickerfecha = New System.Windows.Forms.DateTimePicker()
        Me.Labeltotlis = New System.Windows.Forms.Label()
        Me.Labelzcuantos = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox8PPz = New System.Windows.Forms.TextBox()
        Me.TextBox11PPz = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.ListBox3z = New System.Windows.Forms.ListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxdelcz = New System.Windows.Forms.ComboBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBoxp1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxp2 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Buttonbusdias = New System.Windows.Forms.Button()
        Me.DataGridViewdiastra = New System.Windows.Forms.DataGridView()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 481)
        Me.Panel3.TabIndex = 7
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.TextBoxtrad)
        Me.Panel7.Controls.Add(Me.TextBoxttid)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(836, 79)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(293, 44)
        Me.Panel7.TabIndex = 341
        Me.Panel7.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(209, 15)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxtrad
        '
        Me.TextBoxtrad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtrad.Location = New System.Drawing.Point(73, 17)
        Me.TextBoxtrad.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtrad.Name = "TextBoxtrad"
        Me.TextBoxtrad.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxtrad.TabIndex = 322
        '
        'TextBoxttid
        '
        Me.TextBoxttid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxttid.Location = New System.Drawing.Point(8, 17)
        Me.TextBoxttid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxttid.Name = "TextBoxttid"
        Me.TextBoxttid.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxttid.TabIndex = 321
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(70, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "SYDANIA"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1178, 153)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(12, 481)
        Me.Panel4.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ProgressBarcx1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 634)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1190, 29)
        Me.Panel2.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(24, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 362
        Me.Label3.Text = "Progreso"
        '
        'ProgressBarcx1
        '
        Me.ProgressBarcx1.Location = New System.Drawing.Point(82, 3)
        Me.ProgressBarcx1.Name = "ProgressBarcx1"
        Me.ProgressBarcx1.Size = New System.Drawing.Size(1096, 23)
        Me.ProgressBarcx1.TabIndex = 360
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(227, 29)
        Me.Label1.TabIndex = 339
        Me.Label1.Text = "Ver dias cotizados"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.ComboBoxDPTODZ)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Checkvercatego)
        Me.Panel1.Controls.Add(Me.DateTimePickerfecha)
        Me.Panel1.Controls.Add(Me.Labeltotlis)
        Me.Panel1.Controls.Add(Me.Labelzcuantos)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox8PPz)
        Me.Panel1.Controls.Add(Me.TextBox11PPz)
        Me.Panel1.Controls.Add(Me.LabelCliente)
        Me.Panel1.Controls.Add(Me.ListBox3z)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxdelcz)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.PictureBox2expy)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Buttonbusdias)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1190, 153)
        Me.Panel1.TabIndex = 5
        '
        'ComboBoxDPTODZ
        '
        Me.ComboBoxDPTODZ.FormattingEnabled = True
        Me.ComboBoxDPTODZ.Location = New System.Drawing.Point(550, 30)
        Me.ComboBoxDPTODZ.Name = "ComboBoxDPTODZ"
        Me.ComboBoxDPTODZ.Size = New System.Drawing.Size(205, 21)
        Me.ComboBoxDPTODZ.TabIndex = 361
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(617, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 362
        Me.Label5.Text = "Subcliente"
        '
        'Checkvercatego
        '
        Me.Checkvercatego.AutoSize = True
        Me.Checkvercatego.Location = New System.Drawing.Point(550, 59)
        Me.Checkvercatego.Name = "Checkvercatego"
        Me.Checkvercatego.Size = New System.Drawing.Size(112, 17)
        Me.Checkvercatego.TabIndex = 360
        Me.Checkvercatego.Text = "Ver las categorías"
        Me.Checkvercatego.UseVisualStyleBackColor = True
        '
        'DateTimePickerfecha
        '
        Me.DateTimePickerfecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfecha.Location = New System.Drawing.Point(17, 103)
        Me.DateTimePickerfecha.Name = "DateTimePickerfecha"
        Me.DateTimePickerfecha.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePickerfecha.TabIndex = 359
        Me.DateTimePickerfecha.Visible = False
        '
        'Labeltotlis
        '
        Me.Labeltotlis.AutoSize = True
        Me.Labeltotlis.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotlis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotlis.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotlis.Location = New System.Drawing.Point(346, 134)
        Me.Labeltotlis.Name = "Labeltotlis"
        Me.Labeltotlis.Size = New System.Drawing.Size(16, 16)
        Me.Labeltotlis.TabIndex = 354
        Me.Labeltotlis.Text = "0"
        Me.Labeltotlis.Visible = False
        '
        'Labelzcuantos
        '
        Me.Labelzcuantos.AutoSize = True
        Me.Labelzcuantos.BackColor = System.Drawing.Color.Transparent
        Me.Labelzcuantos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelzcuantos.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelzcuantos.Location = New System.Drawing.Point(1132, 120)
        Me.Labelzcuantos.Name = "Labelzcuantos"
        Me.Labelzcuantos.Size = New System.Drawing.Size(16, 16)
        Me.Labelzcuantos.TabIndex = 353
        Me.Labelzcuantos.Text = "0"
        Me.Labelzcuantos.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(311, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 348
        Me.Label2.Text = "Cliente"
        '
        'TextBox8PPz
        '
        Me.TextBox8PPz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8PPz.Location = New System.Drawing.Point(314, 30)
        Me.TextBox8PPz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8PPz.Name = "TextBox8PPz"
        Me.TextBox8PPz.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8PPz.TabIndex = 347
        '
        'TextBox11PPz
        '
        Me.TextBox11PPz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11PPz.Location = New System.Drawing.Point(275, 30)
        Me.TextBox11PPz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11PPz.Name = "TextBox11PPz"
        Me.TextBox11PPz.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11PPz.TabIndex = 346
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(311, 34)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 351
        Me.LabelCliente.Text = "Label5"
        '
        'ListBox3z
        '
        Me.ListBox3z.FormattingEnabled = True
        Me.ListBox3z.Location = New System.Drawing.Point(314, 49)
        Me.ListBox3z.Name = "ListBox3z"
        Me.ListBox3z.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3z.TabIndex = 352
        Me.ListBox3z.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(14, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 350
        Me.Label10.Text = "Delegación"
        '
        'ComboBoxdelcz
        '
        Me.ComboBoxdelcz.FormattingEnabled = True
        Me.ComboBoxdelcz.Location = New System.Drawing.Point(17, 67)
        Me.ComboBoxdelcz.Name = "ComboBoxdelcz"
        Me.ComboBoxdelcz.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxdelcz.TabIndex = 349
        Me.ComboBoxdelcz.Text = "Madrid"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBoxp1)
        Me.Panel6.Controls.Add(Me.CheckBoxp2)
        Me.Panel6.Location = New System.Drawing.Point(836, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(166, 70)
        Me.Panel6.TabIndex = 345
        Me.Panel6.Visible = False
        '
        'CheckBoxp1
        '
        Me.CheckBoxp1.AutoSize = True
        Me.CheckBoxp1.Checked = True
        Me.CheckBoxp1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxp1.Location = New System.Drawing.Point(4, 4)
        Me.CheckBoxp1.Name = "CheckBoxp1"
        Me.CheckBoxp1.Size = New System.Drawing.Size(131, 17)
        Me.CheckBoxp1.TabIndex = 10
        Me.CheckBoxp1.Text = "Periodo 1 (2022-2023)"
        Me.CheckBoxp1.UseVisualStyleBackColor = True
        '
        'CheckBoxp2
        '
        Me.CheckBoxp2.AutoSize = True
        Me.CheckBoxp2.Location = New System.Drawing.Point(4, 24)
        Me.CheckBoxp2.Name = "CheckBoxp2"
        Me.CheckBoxp2.Size = New System.Drawing.Size(131, 17)
        Me.CheckBoxp2.TabIndex = 11
        Me.CheckBoxp2.Text = "Periodo 2 (2023-2024)"
        Me.CheckBoxp2.UseVisualStyleBackColor = True
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2expy.Location = New System.Drawing.Point(1135, 12)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox2expy.TabIndex = 344
        Me.PictureBox2expy.TabStop = False
        '
        'Buttonbusdias
        '
        Me.Buttonbusdias.BackColor = System.Drawing.Color.Transparent
        Me.Buttonbusdias.BackgroundImage = My.Resources.BTNNEGROBUSCAR
        Me.Buttonbusdias.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonbusdias.FlatAppearance.BorderSize = 0
        Me.Buttonbusdias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonbusdias.Location = New System.Drawing.Point(158, 59)
        Me.Buttonbusdias.Name = "Buttonbusdias"
        Me.Buttonbusdias.Size = New System.Drawing.Size(100, 35)
        Me.Buttonbusdias.TabIndex = 338
        Me.Buttonbusdias.UseVisualStyleBackColor = False
        '
        'DataGridViewdiastra
        '
        Me.DataGridViewdiastra.AllowUserToAddRows = False
        Me.DataGridViewdiastra.AllowUserToDeleteRows = False
        Me.DataGridViewdiastra.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewdiastra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewdiastra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewdiastra.EnableHeadersVisualStyles = False
        Me.DataGridViewdiastra.Location = New System.Drawing.Point(13, 153)
        Me.DataGridViewdiastra.Name = "DataGridViewdiastra"
        Me.DataGridViewdiastra.ReadOnly = True
        Me.DataGridViewdiastra.Size = New System.Drawing.Size(1165, 481)
        Me.DataGridViewdiastra.TabIndex = 11
        '
        'diascotizados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1190, 663)
        Me.Controls.Add(Me.DataGridViewdiastra)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "diascotizados"
        Me.Text = "Dias cotizados"
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxtrad As TextBox
    Friend WithEvents TextBoxttid As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Buttonbusdias As Button
    Friend WithEvents DataGridViewdiastra As DataGridView
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents CheckBoxp1 As CheckBox
    Friend WithEvents CheckBoxp2 As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox8PPz As TextBox
    Friend WithEvents TextBox11PPz As TextBox
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3z As ListBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBoxdelcz As ComboBox
    Friend WithEvents Labelzcuantos As Label
    Friend WithEvents Labeltotlis As Label
    Friend WithEvents DateTimePickerfecha As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBarcx1 As ProgressBar
    Friend WithEvents Checkvercatego As CheckBox
    Friend WithEvents ComboBoxDPTODZ As ComboBox
    Friend WithEvents Label5 As Label
End Class
