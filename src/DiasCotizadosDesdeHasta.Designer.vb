<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiasCotizadosDesdeHasta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiasCotizadosDesdeHasta))
        Me.CheckBoxvcliz = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBoxvtotz = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateTimePickerfechah = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerfechaD = New System.Windows.Forms.DateTimePicker()
        Me.ListBox1VPETTcz = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1VPETTcz = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTcz = New System.Windows.Forms.TextBox()
        Me.Labeltotlis = New System.Windows.Forms.Label()
        Me.Labelzcuantos = New System.Windows.Forms.Label()
        Me.CheckBoxtodostra = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxdelcz = New System.Windows.Forms.ComboBox()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxtrad = New System.Windows.Forms.TextBox()
        Me.TextBoxttid = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Buttonbusdias = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridViewdiastra = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewctfinal = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ProgressBarcx1 = New System.Windows.Forms.ProgressBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxdctipcont = New System.Windows.Forms.TextBox()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewctfinal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxvcliz
        '
        Me.CheckBoxvcliz.AutoSize = True
        Me.CheckBoxvcliz.Location = New System.Drawing.Point(5, 8)
        Me.CheckBoxvcliz.Name = "CheckBoxvcliz"
        Me.CheckBoxvcliz.Size = New System.Drawing.Size(97, 17)
        Me.CheckBoxvcliz.TabIndex = 13
        Me.CheckBoxvcliz.Text = "Ver los clientes"
        Me.CheckBoxvcliz.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(974, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 362
        Me.Label3.Text = "Total días A2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(974, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 361
        Me.Label2.Text = "Total días A1"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBoxvtotz)
        Me.Panel6.Controls.Add(Me.CheckBoxvcliz)
        Me.Panel6.Location = New System.Drawing.Point(747, 80)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(173, 54)
        Me.Panel6.TabIndex = 360
        Me.Panel6.Visible = False
        '
        'CheckBoxvtotz
        '
        Me.CheckBoxvtotz.AutoSize = True
        Me.CheckBoxvtotz.Checked = True
        Me.CheckBoxvtotz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxvtotz.Location = New System.Drawing.Point(5, 25)
        Me.CheckBoxvtotz.Name = "CheckBoxvtotz"
        Me.CheckBoxvtotz.Size = New System.Drawing.Size(98, 17)
        Me.CheckBoxvtotz.TabIndex = 14
        Me.CheckBoxvtotz.Text = "Ver solo totales"
        Me.CheckBoxvtotz.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1126, 153)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(12, 527)
        Me.Panel4.TabIndex = 24
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ProgressBarcx1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 680)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1128, 30)
        Me.Panel2.TabIndex = 22
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBoxdctipcont)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.DateTimePickerfechah)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.DateTimePickerfechaD)
        Me.Panel1.Controls.Add(Me.ListBox1VPETTcz)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1VPETTcz)
        Me.Panel1.Controls.Add(Me.TextBox2VPETTcz)
        Me.Panel1.Controls.Add(Me.Labeltotlis)
        Me.Panel1.Controls.Add(Me.Labelzcuantos)
        Me.Panel1.Controls.Add(Me.CheckBoxtodostra)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxdelcz)
        Me.Panel1.Controls.Add(Me.PictureBox2expy)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Buttonbusdias)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1128, 153)
        Me.Panel1.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(126, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 365
        Me.Label6.Text = "Hasta"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(14, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 364
        Me.Label5.Text = "Desde"
        '
        'DateTimePickerfechah
        '
        Me.DateTimePickerfechah.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfechah.Location = New System.Drawing.Point(129, 116)
        Me.DateTimePickerfechah.Name = "DateTimePickerfechah"
        Me.DateTimePickerfechah.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePickerfechah.TabIndex = 363
        '
        'DateTimePickerfechaD
        '
        Me.DateTimePickerfechaD.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfechaD.Location = New System.Drawing.Point(17, 116)
        Me.DateTimePickerfechaD.Name = "DateTimePickerfechaD"
        Me.DateTimePickerfechaD.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePickerfechaD.TabIndex = 359
        '
        'ListBox1VPETTcz
        '
        Me.ListBox1VPETTcz.FormattingEnabled = True
        Me.ListBox1VPETTcz.Location = New System.Drawing.Point(510, 39)
        Me.ListBox1VPETTcz.Name = "ListBox1VPETTcz"
        Me.ListBox1VPETTcz.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETTcz.TabIndex = 358
        Me.ListBox1VPETTcz.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(507, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 357
        Me.Label4.Text = "Trabajador"
        '
        'TextBox1VPETTcz
        '
        Me.TextBox1VPETTcz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTcz.Location = New System.Drawing.Point(465, 20)
        Me.TextBox1VPETTcz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTcz.Name = "TextBox1VPETTcz"
        Me.TextBox1VPETTcz.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTcz.TabIndex = 355
        '
        'TextBox2VPETTcz
        '
        Me.TextBox2VPETTcz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTcz.Location = New System.Drawing.Point(510, 20)
        Me.TextBox2VPETTcz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTcz.Name = "TextBox2VPETTcz"
        Me.TextBox2VPETTcz.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETTcz.TabIndex = 356
        '
        'Labeltotlis
        '
        Me.Labeltotlis.AutoSize = True
        Me.Labeltotlis.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotlis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotlis.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotlis.Location = New System.Drawing.Point(1080, 88)
        Me.Labeltotlis.Name = "Labeltotlis"
        Me.Labeltotlis.Size = New System.Drawing.Size(16, 16)
        Me.Labeltotlis.TabIndex = 354
        Me.Labeltotlis.Text = "0"
        '
        'Labelzcuantos
        '
        Me.Labelzcuantos.AutoSize = True
        Me.Labelzcuantos.BackColor = System.Drawing.Color.Transparent
        Me.Labelzcuantos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelzcuantos.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelzcuantos.Location = New System.Drawing.Point(1080, 116)
        Me.Labelzcuantos.Name = "Labelzcuantos"
        Me.Labelzcuantos.Size = New System.Drawing.Size(16, 16)
        Me.Labelzcuantos.TabIndex = 353
        Me.Labelzcuantos.Text = "0"
        '
        'CheckBoxtodostra
        '
        Me.CheckBoxtodostra.AutoSize = True
        Me.CheckBoxtodostra.Location = New System.Drawing.Point(129, 71)
        Me.CheckBoxtodostra.Name = "CheckBoxtodostra"
        Me.CheckBoxtodostra.Size = New System.Drawing.Size(148, 17)
        Me.CheckBoxtodostra.TabIndex = 12
        Me.CheckBoxtodostra.Text = "Ver todos los trabajadores"
        Me.CheckBoxtodostra.UseVisualStyleBackColor = True
        Me.CheckBoxtodostra.Visible = False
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
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2expy.Location = New System.Drawing.Point(451, 66)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox2expy.TabIndex = 344
        Me.PictureBox2expy.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.TextBoxtrad)
        Me.Panel7.Controls.Add(Me.TextBoxttid)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(803, 30)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(399, 29)
        Me.Label1.TabIndex = 339
        Me.Label1.Text = "Ver dias cotizados por trabajador"
        '
        'Buttonbusdias
        '
        Me.Buttonbusdias.BackColor = System.Drawing.Color.Transparent
        Me.Buttonbusdias.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Buttonbusdias.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonbusdias.FlatAppearance.BorderSize = 0
        Me.Buttonbusdias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonbusdias.Location = New System.Drawing.Point(311, 53)
        Me.Buttonbusdias.Name = "Buttonbusdias"
        Me.Buttonbusdias.Size = New System.Drawing.Size(100, 35)
        Me.Buttonbusdias.TabIndex = 338
        Me.Buttonbusdias.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(10, 710)
        Me.Panel5.TabIndex = 26
        Me.Panel5.Visible = False
        '
        'DataGridViewdiastra
        '
        Me.DataGridViewdiastra.AllowUserToAddRows = False
        Me.DataGridViewdiastra.AllowUserToDeleteRows = False
        Me.DataGridViewdiastra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewdiastra.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewdiastra.Location = New System.Drawing.Point(10, 153)
        Me.DataGridViewdiastra.Name = "DataGridViewdiastra"
        Me.DataGridViewdiastra.ReadOnly = True
        Me.DataGridViewdiastra.Size = New System.Drawing.Size(326, 527)
        Me.DataGridViewdiastra.TabIndex = 28
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(336, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 527)
        Me.Panel3.TabIndex = 29
        '
        'DataGridViewctfinal
        '
        Me.DataGridViewctfinal.AllowUserToAddRows = False
        Me.DataGridViewctfinal.AllowUserToDeleteRows = False
        Me.DataGridViewctfinal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewctfinal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewctfinal.Location = New System.Drawing.Point(349, 153)
        Me.DataGridViewctfinal.Name = "DataGridViewctfinal"
        Me.DataGridViewctfinal.ReadOnly = True
        Me.DataGridViewctfinal.RowHeadersWidth = 20
        Me.DataGridViewctfinal.Size = New System.Drawing.Size(777, 527)
        Me.DataGridViewctfinal.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 364
        Me.Label7.Text = "Progreso"
        '
        'ProgressBarcx1
        '
        Me.ProgressBarcx1.Location = New System.Drawing.Point(61, 3)
        Me.ProgressBarcx1.Name = "ProgressBarcx1"
        Me.ProgressBarcx1.Size = New System.Drawing.Size(1055, 23)
        Me.ProgressBarcx1.TabIndex = 363
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(235, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(195, 13)
        Me.Label8.TabIndex = 367
        Me.Label8.Text = "Tipos de contrato (separados por coma)"
        '
        'TextBoxdctipcont
        '
        Me.TextBoxdctipcont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxdctipcont.Location = New System.Drawing.Point(238, 116)
        Me.TextBoxdctipcont.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxdctipcont.Name = "TextBoxdctipcont"
        Me.TextBoxdctipcont.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxdctipcont.TabIndex = 366
        '
        'DiasCotizadosDesdeHasta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1138, 710)
        Me.Controls.Add(Me.DataGridViewctfinal)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DataGridViewdiastra)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DiasCotizadosDesdeHasta"
        Me.Text = "Dias Cotizados Desde/Hasta"
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewctfinal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBoxvcliz As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents CheckBoxvtotz As CheckBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents DateTimePickerfechah As DateTimePicker
    Friend WithEvents DateTimePickerfechaD As DateTimePicker
    Friend WithEvents ListBox1VPETTcz As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1VPETTcz As TextBox
    Friend WithEvents TextBox2VPETTcz As TextBox
    Friend WithEvents Labeltotlis As Label
    Friend WithEvents Labelzcuantos As Label
    Friend WithEvents CheckBoxtodostra As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBoxdelcz As ComboBox
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxtrad As TextBox
    Friend WithEvents TextBoxttid As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Buttonbusdias As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents DataGridViewdiastra As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridViewctfinal As DataGridView
    Friend WithEvents Label7 As Label
    Friend WithEvents ProgressBarcx1 As ProgressBar
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxdctipcont As TextBox
End Class
