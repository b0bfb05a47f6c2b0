<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Auditoria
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Auditoria))
        Me.DataGridViewListotl = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxsinc = New System.Windows.Forms.TextBox()
        Me.CheckBoxlistnoc = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxbuscli = New System.Windows.Forms.TextBox()
        Me.ComboBoxempList = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxañolis = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBoxsintrab = New System.Windows.Forms.CheckBox()
        Me.CheckBoxlisthab = New System.Windows.Forms.CheckBox()
        Me.CheckBoxlistcli = New System.Windows.Forms.CheckBox()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBarlist = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.DataGridViewListotl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewListotl
        '
        Me.DataGridViewListotl.AllowUserToAddRows = False
        Me.DataGridViewListotl.AllowUserToDeleteRows = False
        Me.DataGridViewListotl.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewListotl.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewListotl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewListotl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewListotl.EnableHeadersVisualStyles = False
        Me.DataGridViewListotl.Location = New System.Drawing.Point(13, 108)
        Me.DataGridViewListotl.Name = "DataGridViewListotl"
        Me.DataGridViewListotl.ReadOnly = True
        Me.DataGridViewListotl.RowHeadersWidth = 25
        Me.DataGridViewListotl.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewListotl.Size = New System.Drawing.Size(1187, 638)
        Me.DataGridViewListotl.TabIndex = 292
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1200, 108)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 638)
        Me.Panel5.TabIndex = 290
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 108)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 638)
        Me.Panel3.TabIndex = 289
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxsinc)
        Me.Panel2.Controls.Add(Me.CheckBoxlistnoc)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBoxbuscli)
        Me.Panel2.Controls.Add(Me.ComboBoxempList)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBoxañolis)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.PictureBox2expy)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1213, 108)
        Me.Panel2.TabIndex = 288
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courgette", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(216, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(193, 15)
        Me.Label4.TabIndex = 377
        Me.Label4.Text = "Sin clientes (Sepadados por coma)"
        '
        'TextBoxsinc
        '
        Me.TextBoxsinc.Location = New System.Drawing.Point(213, 72)
        Me.TextBoxsinc.Name = "TextBoxsinc"
        Me.TextBoxsinc.Size = New System.Drawing.Size(190, 20)
        Me.TextBoxsinc.TabIndex = 376
        '
        'CheckBoxlistnoc
        '
        Me.CheckBoxlistnoc.AutoSize = True
        Me.CheckBoxlistnoc.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxlistnoc.Location = New System.Drawing.Point(643, 25)
        Me.CheckBoxlistnoc.Name = "CheckBoxlistnoc"
        Me.CheckBoxlistnoc.Size = New System.Drawing.Size(248, 21)
        Me.CheckBoxlistnoc.TabIndex = 360
        Me.CheckBoxlistnoc.Text = "Listado complemento horas nocturnas"
        Me.CheckBoxlistnoc.UseVisualStyleBackColor = True
        Me.CheckBoxlistnoc.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courgette", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 15)
        Me.Label3.TabIndex = 375
        Me.Label3.Text = "Clientes (Sepadados por coma)"
        '
        'TextBoxbuscli
        '
        Me.TextBoxbuscli.Location = New System.Drawing.Point(17, 72)
        Me.TextBoxbuscli.Name = "TextBoxbuscli"
        Me.TextBoxbuscli.Size = New System.Drawing.Size(190, 20)
        Me.TextBoxbuscli.TabIndex = 374
        '
        'ComboBoxempList
        '
        Me.ComboBoxempList.Font = New System.Drawing.Font("Courgette", 9.75!)
        Me.ComboBoxempList.FormattingEnabled = True
        Me.ComboBoxempList.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "RIARYS", "HORECA"})
        Me.ComboBoxempList.Location = New System.Drawing.Point(17, 28)
        Me.ComboBoxempList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxempList.Name = "ComboBoxempList"
        Me.ComboBoxempList.Size = New System.Drawing.Size(132, 25)
        Me.ComboBoxempList.TabIndex = 372
        Me.ComboBoxempList.Text = "ETT"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courgette", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(14, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 373
        Me.Label2.Text = "Empresa"
        '
        'ComboBoxañolis
        '
        Me.ComboBoxañolis.Font = New System.Drawing.Font("Courgette", 9.75!)
        Me.ComboBoxañolis.FormattingEnabled = True
        Me.ComboBoxañolis.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030"})
        Me.ComboBoxañolis.Location = New System.Drawing.Point(155, 28)
        Me.ComboBoxañolis.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxañolis.Name = "ComboBoxañolis"
        Me.ComboBoxañolis.Size = New System.Drawing.Size(58, 25)
        Me.ComboBoxañolis.TabIndex = 370
        Me.ComboBoxañolis.Text = "2024"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courgette", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(152, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 17)
        Me.Label10.TabIndex = 371
        Me.Label10.Text = "Año"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBoxsintrab)
        Me.Panel4.Controls.Add(Me.CheckBoxlisthab)
        Me.Panel4.Controls.Add(Me.CheckBoxlistcli)
        Me.Panel4.Location = New System.Drawing.Point(415, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(222, 89)
        Me.Panel4.TabIndex = 344
        '
        'CheckBoxsintrab
        '
        Me.CheckBoxsintrab.AutoSize = True
        Me.CheckBoxsintrab.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxsintrab.Location = New System.Drawing.Point(3, 59)
        Me.CheckBoxsintrab.Name = "CheckBoxsintrab"
        Me.CheckBoxsintrab.Size = New System.Drawing.Size(129, 21)
        Me.CheckBoxsintrab.TabIndex = 360
        Me.CheckBoxsintrab.Text = "Quitar trabajador"
        Me.CheckBoxsintrab.UseVisualStyleBackColor = True
        '
        'CheckBoxlisthab
        '
        Me.CheckBoxlisthab.AutoSize = True
        Me.CheckBoxlisthab.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxlisthab.Location = New System.Drawing.Point(3, 36)
        Me.CheckBoxlisthab.Name = "CheckBoxlisthab"
        Me.CheckBoxlisthab.Size = New System.Drawing.Size(180, 21)
        Me.CheckBoxlisthab.TabIndex = 359
        Me.CheckBoxlisthab.Text = "Listado horas / habitación"
        Me.CheckBoxlisthab.UseVisualStyleBackColor = True
        '
        'CheckBoxlistcli
        '
        Me.CheckBoxlistcli.AutoSize = True
        Me.CheckBoxlistcli.Checked = True
        Me.CheckBoxlistcli.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxlistcli.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxlistcli.Location = New System.Drawing.Point(3, 13)
        Me.CheckBoxlistcli.Name = "CheckBoxlistcli"
        Me.CheckBoxlistcli.Size = New System.Drawing.Size(171, 21)
        Me.CheckBoxlistcli.TabIndex = 358
        Me.CheckBoxlistcli.Text = "Listado horas por cliente"
        Me.CheckBoxlistcli.UseVisualStyleBackColor = True
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = Global.BelteLio.My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(784, 54)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2expy.TabIndex = 285
        Me.PictureBox2expy.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROACT
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(643, 54)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 35)
        Me.Button1.TabIndex = 343
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(1190, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(23, 108)
        Me.Panel6.TabIndex = 342
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(949, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Auiditorias"
        '
        'ProgressBarlist
        '
        Me.ProgressBarlist.Location = New System.Drawing.Point(13, 9)
        Me.ProgressBarlist.Name = "ProgressBarlist"
        Me.ProgressBarlist.Size = New System.Drawing.Size(1186, 10)
        Me.ProgressBarlist.TabIndex = 376
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.ProgressBarlist)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 746)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1213, 22)
        Me.Panel1.TabIndex = 291
        '
        'Auditoria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1213, 768)
        Me.Controls.Add(Me.DataGridViewListotl)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Auditoria"
        Me.Text = "Auditoria"
        CType(Me.DataGridViewListotl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewListotl As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBoxlistnoc As CheckBox
    Friend WithEvents CheckBoxlisthab As CheckBox
    Friend WithEvents CheckBoxlistcli As CheckBox
    Friend WithEvents ComboBoxempList As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxañolis As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxbuscli As TextBox
    Friend WithEvents ProgressBarlist As ProgressBar
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxsinc As TextBox
    Friend WithEvents CheckBoxsintrab As CheckBox
End Class
