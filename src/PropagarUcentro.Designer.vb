<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PropagarUcentro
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropagarUcentro))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LabelAsig2 = New System.Windows.Forms.Label()
        Me.LabelBase = New System.Windows.Forms.Label()
        Me.PictureBox2CCF = New System.Windows.Forms.PictureBox()
        Me.Labelasig = New System.Windows.Forms.Label()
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
        Me.ComboBoxPEmp = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxBUnit = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TextBoxCodUnit = New System.Windows.Forms.TextBox()
        Me.ComboBoxUnitarios = New System.Windows.Forms.ComboBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewunit = New System.Windows.Forms.DataGridView()
        Me.DataGridViewBase = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewunit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.LabelAsig2)
        Me.Panel1.Controls.Add(Me.LabelBase)
        Me.Panel1.Controls.Add(Me.PictureBox2CCF)
        Me.Panel1.Controls.Add(Me.Labelasig)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.ListBox3VERF)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBox11VERF)
        Me.Panel1.Controls.Add(Me.TextBox8VERF)
        Me.Panel1.Controls.Add(Me.LabelDel)
        Me.Panel1.Controls.Add(Me.ComboBoxPcent)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxPEmp)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBoxBUnit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1650, 117)
        Me.Panel1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 23)
        Me.Button1.TabIndex = 107
        Me.Button1.Text = "Seleccionar todos"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1039, 88)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(115, 23)
        Me.Button2.TabIndex = 108
        Me.Button2.Text = "Seleccionar todos"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LabelAsig2
        '
        Me.LabelAsig2.AutoSize = True
        Me.LabelAsig2.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAsig2.Location = New System.Drawing.Point(1325, 89)
        Me.LabelAsig2.Name = "LabelAsig2"
        Me.LabelAsig2.Size = New System.Drawing.Size(17, 18)
        Me.LabelAsig2.TabIndex = 318
        Me.LabelAsig2.Text = "0"
        '
        'LabelBase
        '
        Me.LabelBase.AutoSize = True
        Me.LabelBase.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBase.Location = New System.Drawing.Point(273, 96)
        Me.LabelBase.Name = "LabelBase"
        Me.LabelBase.Size = New System.Drawing.Size(17, 18)
        Me.LabelBase.TabIndex = 317
        Me.LabelBase.Text = "0"
        '
        'PictureBox2CCF
        '
        Me.PictureBox2CCF.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2CCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2CCF.Location = New System.Drawing.Point(923, 12)
        Me.PictureBox2CCF.Name = "PictureBox2CCF"
        Me.PictureBox2CCF.Size = New System.Drawing.Size(110, 43)
        Me.PictureBox2CCF.TabIndex = 316
        Me.PictureBox2CCF.TabStop = False
        '
        'Labelasig
        '
        Me.Labelasig.AutoSize = True
        Me.Labelasig.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelasig.Location = New System.Drawing.Point(1160, 89)
        Me.Labelasig.Name = "Labelasig"
        Me.Labelasig.Size = New System.Drawing.Size(159, 18)
        Me.Labelasig.TabIndex = 315
        Me.Labelasig.Text = "Unitarios asignados"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(149, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 18)
        Me.Label3.TabIndex = 314
        Me.Label3.Text = "Unitarios base"
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(579, 22)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(338, 21)
        Me.ComboBox3VPETT.TabIndex = 312
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(576, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 313
        Me.Label13.Text = "Subcliente"
        '
        'ListBox3VERF
        '
        Me.ListBox3VERF.FormattingEnabled = True
        Me.ListBox3VERF.Location = New System.Drawing.Point(284, 43)
        Me.ListBox3VERF.Name = "ListBox3VERF"
        Me.ListBox3VERF.Size = New System.Drawing.Size(288, 56)
        Me.ListBox3VERF.TabIndex = 311
        Me.ListBox3VERF.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(283, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 310
        Me.Label1.Text = "Cliente"
        '
        'TextBox11VERF
        '
        Me.TextBox11VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox11VERF.Location = New System.Drawing.Point(223, 22)
        Me.TextBox11VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VERF.Name = "TextBox11VERF"
        Me.TextBox11VERF.Size = New System.Drawing.Size(57, 20)
        Me.TextBox11VERF.TabIndex = 307
        Me.TextBox11VERF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8VERF
        '
        Me.TextBox8VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8VERF.Location = New System.Drawing.Point(285, 22)
        Me.TextBox8VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VERF.Name = "TextBox8VERF"
        Me.TextBox8VERF.Size = New System.Drawing.Size(287, 20)
        Me.TextBox8VERF.TabIndex = 308
        '
        'LabelDel
        '
        Me.LabelDel.AutoSize = True
        Me.LabelDel.ForeColor = System.Drawing.Color.Black
        Me.LabelDel.Location = New System.Drawing.Point(106, 5)
        Me.LabelDel.Name = "LabelDel"
        Me.LabelDel.Size = New System.Drawing.Size(61, 13)
        Me.LabelDel.TabIndex = 306
        Me.LabelDel.Text = "Delegación"
        '
        'ComboBoxPcent
        '
        Me.ComboBoxPcent.FormattingEnabled = True
        Me.ComboBoxPcent.Location = New System.Drawing.Point(109, 21)
        Me.ComboBoxPcent.Name = "ComboBoxPcent"
        Me.ComboBoxPcent.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxPcent.TabIndex = 304
        Me.ComboBoxPcent.Text = "Madrid"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(6, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 305
        Me.Label10.Text = "Empresa"
        '
        'ComboBoxPEmp
        '
        Me.ComboBoxPEmp.FormattingEnabled = True
        Me.ComboBoxPEmp.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxPEmp.Location = New System.Drawing.Point(9, 21)
        Me.ComboBoxPEmp.Name = "ComboBoxPEmp"
        Me.ComboBoxPEmp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxPEmp.TabIndex = 303
        Me.ComboBoxPEmp.Text = "ETT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(341, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 16)
        Me.Label4.TabIndex = 320
        Me.Label4.Text = "Filtro unitarios "
        '
        'TextBoxBUnit
        '
        Me.TextBoxBUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxBUnit.Location = New System.Drawing.Point(344, 94)
        Me.TextBoxBUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxBUnit.Name = "TextBoxBUnit"
        Me.TextBoxBUnit.Size = New System.Drawing.Size(132, 20)
        Me.TextBoxBUnit.TabIndex = 319
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNLARGOAUcentro4
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(1409, -3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(174, 38)
        Me.PictureBox2.TabIndex = 320
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOABase2
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(602, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(167, 29)
        Me.PictureBox1.TabIndex = 319
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 117)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 687)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1640, 117)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 687)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(10, 769)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1630, 35)
        Me.Panel4.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 24)
        Me.Label2.TabIndex = 106
        Me.Label2.Text = "Propagar unitarios"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.TextBoxCodUnit)
        Me.Panel6.Controls.Add(Me.ComboBoxUnitarios)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(802, 117)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(237, 652)
        Me.Panel6.TabIndex = 322
        '
        'TextBoxCodUnit
        '
        Me.TextBoxCodUnit.Location = New System.Drawing.Point(6, 24)
        Me.TextBoxCodUnit.Name = "TextBoxCodUnit"
        Me.TextBoxCodUnit.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxCodUnit.TabIndex = 10
        '
        'ComboBoxUnitarios
        '
        Me.ComboBoxUnitarios.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBoxUnitarios.FormattingEnabled = True
        Me.ComboBoxUnitarios.Location = New System.Drawing.Point(6, 50)
        Me.ComboBoxUnitarios.Name = "ComboBoxUnitarios"
        Me.ComboBoxUnitarios.Size = New System.Drawing.Size(225, 21)
        Me.ComboBoxUnitarios.TabIndex = 9
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(77, 87)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox5.Location = New System.Drawing.Point(77, 513)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox5.TabIndex = 7
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6.Location = New System.Drawing.Point(77, 264)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(86, 64)
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        '
        'DataGridViewunit
        '
        Me.DataGridViewunit.AllowUserToAddRows = False
        Me.DataGridViewunit.AllowUserToDeleteRows = False
        Me.DataGridViewunit.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewunit.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewunit.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewunit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewunit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewunit.EnableHeadersVisualStyles = False
        Me.DataGridViewunit.Location = New System.Drawing.Point(1039, 117)
        Me.DataGridViewunit.Name = "DataGridViewunit"
        Me.DataGridViewunit.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewunit.RowHeadersVisible = False
        Me.DataGridViewunit.RowHeadersWidth = 5
        Me.DataGridViewunit.Size = New System.Drawing.Size(601, 652)
        Me.DataGridViewunit.TabIndex = 324
        '
        'DataGridViewBase
        '
        Me.DataGridViewBase.AllowUserToAddRows = False
        Me.DataGridViewBase.AllowUserToDeleteRows = False
        Me.DataGridViewBase.AllowUserToOrderColumns = True
        Me.DataGridViewBase.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewBase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBase.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewBase.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridViewBase.Location = New System.Drawing.Point(10, 117)
        Me.DataGridViewBase.Name = "DataGridViewBase"
        Me.DataGridViewBase.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewBase.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewBase.RowHeadersVisible = False
        Me.DataGridViewBase.RowHeadersWidth = 25
        Me.DataGridViewBase.Size = New System.Drawing.Size(792, 652)
        Me.DataGridViewBase.TabIndex = 321
        '
        'PropagarUcentro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1650, 804)
        Me.Controls.Add(Me.DataGridViewunit)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridViewBase)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PropagarUcentro"
        Me.Text = "Propagar unitarios"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewunit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents DataGridViewunit As DataGridView
    Friend WithEvents LabelDel As Label
    Friend WithEvents ComboBoxPcent As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBoxPEmp As ComboBox
    Friend WithEvents ListBox3VERF As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox11VERF As TextBox
    Friend WithEvents TextBox8VERF As TextBox
    Friend WithEvents ComboBox3VPETT As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Labelasig As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox2CCF As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents LabelBase As Label
    Friend WithEvents LabelAsig2 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TextBoxCodUnit As TextBox
    Friend WithEvents ComboBoxUnitarios As ComboBox
    Friend WithEvents DataGridViewBase As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxBUnit As TextBox
End Class
