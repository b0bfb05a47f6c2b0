<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Copiarunitarios
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Labelasig = New System.Windows.Forms.Label()
        Me.LabelAsig2 = New System.Windows.Forms.Label()
        Me.LabelBase = New System.Windows.Forms.Label()
        Me.PictureBox2CCF = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ListBox3VERF = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox11VERF = New System.Windows.Forms.TextBox()
        Me.TextBox8VERF = New System.Windows.Forms.TextBox()
        Me.LabelDel = New System.Windows.Forms.Label()
        Me.ComboBoxPcent = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ComboBoxPEmp = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxBUnit = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.CheckBoxActTodos = New System.Windows.Forms.CheckBox()
        Me.CheckBoxcliAct = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateActPisos = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.LabelETT = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridViewBase = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewunit = New System.Windows.Forms.DataGridView()
        Me.CheckBoxcliActOUT = New System.Windows.Forms.CheckBox()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridViewBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewunit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Controls.Add(Me.Labelasig)
        Me.Panel4.Controls.Add(Me.LabelAsig2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(10, 851)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1597, 35)
        Me.Panel4.TabIndex = 328
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(482, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 24)
        Me.Label2.TabIndex = 106
        Me.Label2.Text = "Copiar unitarios de Outsourcing a ETT"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 23)
        Me.Button1.TabIndex = 107
        Me.Button1.Text = "Seleccionar todos"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Labelasig
        '
        Me.Labelasig.AutoSize = True
        Me.Labelasig.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelasig.Location = New System.Drawing.Point(121, 9)
        Me.Labelasig.Name = "Labelasig"
        Me.Labelasig.Size = New System.Drawing.Size(159, 18)
        Me.Labelasig.TabIndex = 315
        Me.Labelasig.Text = "Unitarios asignados"
        '
        'LabelAsig2
        '
        Me.LabelAsig2.AutoSize = True
        Me.LabelAsig2.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAsig2.Location = New System.Drawing.Point(286, 9)
        Me.LabelAsig2.Name = "LabelAsig2"
        Me.LabelAsig2.Size = New System.Drawing.Size(17, 18)
        Me.LabelAsig2.TabIndex = 318
        Me.LabelAsig2.Text = "0"
        '
        'LabelBase
        '
        Me.LabelBase.AutoSize = True
        Me.LabelBase.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBase.Location = New System.Drawing.Point(131, 195)
        Me.LabelBase.Name = "LabelBase"
        Me.LabelBase.Size = New System.Drawing.Size(17, 18)
        Me.LabelBase.TabIndex = 317
        Me.LabelBase.Text = "0"
        '
        'PictureBox2CCF
        '
        Me.PictureBox2CCF.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2CCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2CCF.Location = New System.Drawing.Point(206, 29)
        Me.PictureBox2CCF.Name = "PictureBox2CCF"
        Me.PictureBox2CCF.Size = New System.Drawing.Size(110, 29)
        Me.PictureBox2CCF.TabIndex = 316
        Me.PictureBox2CCF.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 195)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 18)
        Me.Label3.TabIndex = 314
        Me.Label3.Text = "Unitarios OUT"
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(10, 136)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(338, 21)
        Me.ComboBox3VPETT.TabIndex = 312
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(7, 120)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 313
        Me.Label13.Text = "Subcliente"
        '
        'ListBox3VERF
        '
        Me.ListBox3VERF.FormattingEnabled = True
        Me.ListBox3VERF.Location = New System.Drawing.Point(74, 87)
        Me.ListBox3VERF.Name = "ListBox3VERF"
        Me.ListBox3VERF.Size = New System.Drawing.Size(274, 43)
        Me.ListBox3VERF.TabIndex = 311
        Me.ListBox3VERF.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(71, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 310
        Me.Label1.Text = "Cliente"
        '
        'TextBox11VERF
        '
        Me.TextBox11VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox11VERF.Location = New System.Drawing.Point(11, 65)
        Me.TextBox11VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VERF.Name = "TextBox11VERF"
        Me.TextBox11VERF.Size = New System.Drawing.Size(57, 20)
        Me.TextBox11VERF.TabIndex = 307
        Me.TextBox11VERF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8VERF
        '
        Me.TextBox8VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8VERF.Location = New System.Drawing.Point(73, 65)
        Me.TextBox8VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VERF.Name = "TextBox8VERF"
        Me.TextBox8VERF.Size = New System.Drawing.Size(274, 20)
        Me.TextBox8VERF.TabIndex = 308
        '
        'LabelDel
        '
        Me.LabelDel.AutoSize = True
        Me.LabelDel.ForeColor = System.Drawing.Color.Black
        Me.LabelDel.Location = New System.Drawing.Point(90, 5)
        Me.LabelDel.Name = "LabelDel"
        Me.LabelDel.Size = New System.Drawing.Size(61, 13)
        Me.LabelDel.TabIndex = 306
        Me.LabelDel.Text = "Delegación"
        '
        'ComboBoxPcent
        '
        Me.ComboBoxPcent.FormattingEnabled = True
        Me.ComboBoxPcent.Location = New System.Drawing.Point(93, 21)
        Me.ComboBoxPcent.Name = "ComboBoxPcent"
        Me.ComboBoxPcent.Size = New System.Drawing.Size(81, 21)
        Me.ComboBoxPcent.TabIndex = 304
        Me.ComboBoxPcent.Text = "Madrid"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(7, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 305
        Me.Label10.Text = "Empresa"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 216)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 670)
        Me.Panel2.TabIndex = 326
        '
        'ComboBoxPEmp
        '
        Me.ComboBoxPEmp.FormattingEnabled = True
        Me.ComboBoxPEmp.Items.AddRange(New Object() {"ALDETALLE", "HORECA", "OUTSOURCING", "GALVONOR"})
        Me.ComboBoxPEmp.Location = New System.Drawing.Point(10, 20)
        Me.ComboBoxPEmp.Name = "ComboBoxPEmp"
        Me.ComboBoxPEmp.Size = New System.Drawing.Size(77, 21)
        Me.ComboBoxPEmp.TabIndex = 303
        Me.ComboBoxPEmp.Text = "GALVONOR"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(213, 195)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 16)
        Me.Label4.TabIndex = 320
        Me.Label4.Text = "Filtro unitarios "
        '
        'TextBoxBUnit
        '
        Me.TextBoxBUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxBUnit.Location = New System.Drawing.Point(322, 191)
        Me.TextBoxBUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxBUnit.Name = "TextBoxBUnit"
        Me.TextBoxBUnit.Size = New System.Drawing.Size(132, 20)
        Me.TextBoxBUnit.TabIndex = 319
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1607, 216)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 670)
        Me.Panel3.TabIndex = 327
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.LabelETT)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.LabelBase)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBoxBUnit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1617, 216)
        Me.Panel1.TabIndex = 325
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.CheckBoxcliActOUT)
        Me.Panel8.Controls.Add(Me.CheckBoxActTodos)
        Me.Panel8.Controls.Add(Me.CheckBoxcliAct)
        Me.Panel8.Controls.Add(Me.PictureBox1)
        Me.Panel8.Controls.Add(Me.Label17)
        Me.Panel8.Controls.Add(Me.DateActPisos)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Location = New System.Drawing.Point(486, 22)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(275, 147)
        Me.Panel8.TabIndex = 327
        '
        'CheckBoxActTodos
        '
        Me.CheckBoxActTodos.AutoSize = True
        Me.CheckBoxActTodos.Location = New System.Drawing.Point(8, 123)
        Me.CheckBoxActTodos.Name = "CheckBoxActTodos"
        Me.CheckBoxActTodos.Size = New System.Drawing.Size(123, 17)
        Me.CheckBoxActTodos.TabIndex = 321
        Me.CheckBoxActTodos.Text = "En todos los clientes"
        Me.CheckBoxActTodos.UseVisualStyleBackColor = True
        '
        'CheckBoxcliAct
        '
        Me.CheckBoxcliAct.AutoSize = True
        Me.CheckBoxcliAct.Checked = True
        Me.CheckBoxcliAct.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcliAct.Location = New System.Drawing.Point(9, 86)
        Me.CheckBoxcliAct.Name = "CheckBoxcliAct"
        Me.CheckBoxcliAct.Size = New System.Drawing.Size(137, 17)
        Me.CheckBoxcliAct.TabIndex = 320
        Me.CheckBoxcliAct.Text = "Solo cliente ETT activo"
        Me.CheckBoxcliAct.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(123, 44)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 29)
        Me.PictureBox1.TabIndex = 319
        Me.PictureBox1.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 318
        Me.Label17.Text = "Desde"
        '
        'DateActPisos
        '
        Me.DateActPisos.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateActPisos.Location = New System.Drawing.Point(8, 53)
        Me.DateActPisos.Name = "DateActPisos"
        Me.DateActPisos.Size = New System.Drawing.Size(82, 20)
        Me.DateActPisos.TabIndex = 317
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(230, 24)
        Me.Label16.TabIndex = 316
        Me.Label16.Text = "Actualizar tabla pisos"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(1131, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 16)
        Me.Label14.TabIndex = 326
        Me.Label14.Text = "Filtro unitarios ETT"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox3.Location = New System.Drawing.Point(1265, 189)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(132, 20)
        Me.TextBox3.TabIndex = 325
        '
        'LabelETT
        '
        Me.LabelETT.AutoSize = True
        Me.LabelETT.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelETT.Location = New System.Drawing.Point(1076, 195)
        Me.LabelETT.Name = "LabelETT"
        Me.LabelETT.Size = New System.Drawing.Size(17, 18)
        Me.LabelETT.TabIndex = 324
        Me.LabelETT.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(952, 195)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 18)
        Me.Label15.TabIndex = 323
        Me.Label15.Text = "Unitarios ETT"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.ForestGreen
        Me.Panel7.Controls.Add(Me.PictureBox3)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.ComboBox1)
        Me.Panel7.Controls.Add(Me.ComboBox2)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.ComboBox3)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.TextBox1)
        Me.Panel7.Controls.Add(Me.TextBox2)
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Controls.Add(Me.ListBox1)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Location = New System.Drawing.Point(955, 12)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(367, 172)
        Me.Panel7.TabIndex = 322
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(192, 29)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(110, 29)
        Me.PictureBox3.TabIndex = 317
        Me.PictureBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(222, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 32)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "ETT"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(10, 136)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(338, 21)
        Me.ComboBox1.TabIndex = 312
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"ETT"})
        Me.ComboBox2.Location = New System.Drawing.Point(10, 20)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(77, 21)
        Me.ComboBox2.TabIndex = 303
        Me.ComboBox2.Text = "ETT"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(7, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 305
        Me.Label7.Text = "Empresa"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(93, 21)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(81, 21)
        Me.ComboBox3.TabIndex = 304
        Me.ComboBox3.Text = "Madrid"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(90, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 306
        Me.Label8.Text = "Delegación"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox1.Location = New System.Drawing.Point(73, 65)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(274, 20)
        Me.TextBox1.TabIndex = 308
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox2.Location = New System.Drawing.Point(11, 65)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(57, 20)
        Me.TextBox2.TabIndex = 307
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(71, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 15)
        Me.Label9.TabIndex = 310
        Me.Label9.Text = "Cliente"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(74, 87)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(274, 43)
        Me.ListBox1.TabIndex = 311
        Me.ListBox1.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(7, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 313
        Me.Label11.Text = "Subcliente"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel5.Controls.Add(Me.ComboBoxPEmp)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.ComboBoxPcent)
        Me.Panel5.Controls.Add(Me.LabelDel)
        Me.Panel5.Controls.Add(Me.PictureBox2CCF)
        Me.Panel5.Controls.Add(Me.TextBox8VERF)
        Me.Panel5.Controls.Add(Me.TextBox11VERF)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.ListBox3VERF)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Location = New System.Drawing.Point(10, 12)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(367, 172)
        Me.Panel5.TabIndex = 321
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(182, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 24)
        Me.Label5.TabIndex = 315
        Me.Label5.Text = "OUTSOURCING"
        '
        'DataGridViewBase
        '
        Me.DataGridViewBase.AllowUserToAddRows = False
        Me.DataGridViewBase.AllowUserToDeleteRows = False
        Me.DataGridViewBase.AllowUserToOrderColumns = True
        Me.DataGridViewBase.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewBase.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewBase.BackgroundColor = System.Drawing.Color.PaleGoldenrod
        Me.DataGridViewBase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBase.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewBase.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridViewBase.Location = New System.Drawing.Point(10, 216)
        Me.DataGridViewBase.Name = "DataGridViewBase"
        Me.DataGridViewBase.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewBase.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewBase.RowHeadersVisible = False
        Me.DataGridViewBase.RowHeadersWidth = 25
        Me.DataGridViewBase.Size = New System.Drawing.Size(843, 635)
        Me.DataGridViewBase.TabIndex = 332
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(853, 216)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(102, 635)
        Me.Panel6.TabIndex = 333
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 18)
        Me.Label12.TabIndex = 315
        Me.Label12.Text = "Copiar"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(6, 53)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'DataGridViewunit
        '
        Me.DataGridViewunit.AllowUserToAddRows = False
        Me.DataGridViewunit.AllowUserToDeleteRows = False
        Me.DataGridViewunit.AllowUserToOrderColumns = True
        Me.DataGridViewunit.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewunit.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewunit.BackgroundColor = System.Drawing.Color.ForestGreen
        Me.DataGridViewunit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewunit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewunit.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridViewunit.Location = New System.Drawing.Point(955, 216)
        Me.DataGridViewunit.Name = "DataGridViewunit"
        Me.DataGridViewunit.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewunit.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewunit.RowHeadersVisible = False
        Me.DataGridViewunit.RowHeadersWidth = 25
        Me.DataGridViewunit.Size = New System.Drawing.Size(652, 635)
        Me.DataGridViewunit.TabIndex = 334
        '
        'CheckBoxcliActOUT
        '
        Me.CheckBoxcliActOUT.AutoSize = True
        Me.CheckBoxcliActOUT.Location = New System.Drawing.Point(9, 104)
        Me.CheckBoxcliActOUT.Name = "CheckBoxcliActOUT"
        Me.CheckBoxcliActOUT.Size = New System.Drawing.Size(139, 17)
        Me.CheckBoxcliActOUT.TabIndex = 322
        Me.CheckBoxcliActOUT.Text = "Solo cliente OUT activo"
        Me.CheckBoxcliActOUT.UseVisualStyleBackColor = True
        '
        'Copiarunitarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1617, 886)
        Me.Controls.Add(Me.DataGridViewunit)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridViewBase)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Copiarunitarios"
        Me.Text = "Copiarunitarios"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DataGridViewBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewunit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents LabelAsig2 As Label
    Friend WithEvents LabelBase As Label
    Friend WithEvents PictureBox2CCF As PictureBox
    Friend WithEvents Labelasig As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox3VPETT As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ListBox3VERF As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox11VERF As TextBox
    Friend WithEvents TextBox8VERF As TextBox
    Friend WithEvents LabelDel As Label
    Friend WithEvents ComboBoxPcent As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ComboBoxPEmp As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxBUnit As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents DataGridViewBase As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents LabelETT As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents DataGridViewunit As DataGridView
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents DateActPisos As DateTimePicker
    Friend WithEvents CheckBoxActTodos As CheckBox
    Friend WithEvents CheckBoxcliAct As CheckBox
    Friend WithEvents CheckBoxcliActOUT As CheckBox
End Class
