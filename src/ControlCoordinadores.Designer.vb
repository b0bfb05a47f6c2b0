<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlCoordinadores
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlCoordinadores))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxclia = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Labelcosel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Labelca = New System.Windows.Forms.Label()
        Me.ComboBoxEmpCoo = New System.Windows.Forms.ComboBox()
        Me.Labelcd = New System.Windows.Forms.Label()
        Me.Labelcu = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxclid = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelAGDpto = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Buttonlimp = New System.Windows.Forms.Button()
        Me.TextBoxusu = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewCoo = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridViewcoocli = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewccoag = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewCoo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewcoocli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewccoag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.Labelcosel)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Labelca)
        Me.Panel1.Controls.Add(Me.ComboBoxEmpCoo)
        Me.Panel1.Controls.Add(Me.Labelcd)
        Me.Panel1.Controls.Add(Me.Labelcu)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.LabelAGDpto)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1355, 100)
        Me.Panel1.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel9.Controls.Add(Me.Button2)
        Me.Panel9.Controls.Add(Me.TextBoxclia)
        Me.Panel9.Controls.Add(Me.Label6)
        Me.Panel9.Location = New System.Drawing.Point(886, 56)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(181, 44)
        Me.Panel9.TabIndex = 342
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(96, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxclia
        '
        Me.TextBoxclia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxclia.Location = New System.Drawing.Point(7, 19)
        Me.TextBoxclia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxclia.Name = "TextBoxclia"
        Me.TextBoxclia.Size = New System.Drawing.Size(83, 20)
        Me.TextBoxclia.TabIndex = 320
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 324
        Me.Label6.Text = "Cliente"
        '
        'Labelcosel
        '
        Me.Labelcosel.AutoSize = True
        Me.Labelcosel.BackColor = System.Drawing.Color.Transparent
        Me.Labelcosel.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcosel.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelcosel.Location = New System.Drawing.Point(857, 9)
        Me.Labelcosel.Name = "Labelcosel"
        Me.Labelcosel.Size = New System.Drawing.Size(99, 25)
        Me.Labelcosel.TabIndex = 341
        Me.Labelcosel.Text = "Ninguno"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(576, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(275, 25)
        Me.Label5.TabIndex = 340
        Me.Label5.Text = "Coordinador selecionado:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(194, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 255
        Me.Label17.Text = "Empresa"
        '
        'Labelca
        '
        Me.Labelca.AutoSize = True
        Me.Labelca.BackColor = System.Drawing.Color.Transparent
        Me.Labelca.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelca.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelca.Location = New System.Drawing.Point(1307, 70)
        Me.Labelca.Name = "Labelca"
        Me.Labelca.Size = New System.Drawing.Size(25, 25)
        Me.Labelca.TabIndex = 339
        Me.Labelca.Text = "0"
        '
        'ComboBoxEmpCoo
        '
        Me.ComboBoxEmpCoo.FormattingEnabled = True
        Me.ComboBoxEmpCoo.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBoxEmpCoo.Location = New System.Drawing.Point(195, 75)
        Me.ComboBoxEmpCoo.Name = "ComboBoxEmpCoo"
        Me.ComboBoxEmpCoo.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxEmpCoo.TabIndex = 254
        Me.ComboBoxEmpCoo.Text = "ETT"
        '
        'Labelcd
        '
        Me.Labelcd.AutoSize = True
        Me.Labelcd.BackColor = System.Drawing.Color.Transparent
        Me.Labelcd.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcd.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelcd.Location = New System.Drawing.Point(790, 68)
        Me.Labelcd.Name = "Labelcd"
        Me.Labelcd.Size = New System.Drawing.Size(25, 25)
        Me.Labelcd.TabIndex = 338
        Me.Labelcd.Text = "0"
        '
        'Labelcu
        '
        Me.Labelcu.AutoSize = True
        Me.Labelcu.BackColor = System.Drawing.Color.Transparent
        Me.Labelcu.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcu.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelcu.Location = New System.Drawing.Point(331, 70)
        Me.Labelcu.Name = "Labelcu"
        Me.Labelcu.Size = New System.Drawing.Size(25, 25)
        Me.Labelcu.TabIndex = 337
        Me.Labelcu.Text = "0"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.TextBoxclid)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Location = New System.Drawing.Point(391, 56)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(181, 44)
        Me.Panel7.TabIndex = 335
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(96, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 329
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBoxclid
        '
        Me.TextBoxclid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxclid.Location = New System.Drawing.Point(7, 19)
        Me.TextBoxclid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxclid.Name = "TextBoxclid"
        Me.TextBoxclid.Size = New System.Drawing.Size(83, 20)
        Me.TextBoxclid.TabIndex = 320
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 324
        Me.Label4.Text = "Cliente"
        '
        'LabelAGDpto
        '
        Me.LabelAGDpto.AutoSize = True
        Me.LabelAGDpto.BackColor = System.Drawing.Color.Transparent
        Me.LabelAGDpto.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAGDpto.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelAGDpto.Location = New System.Drawing.Point(3, 9)
        Me.LabelAGDpto.Name = "LabelAGDpto"
        Me.LabelAGDpto.Size = New System.Drawing.Size(545, 25)
        Me.LabelAGDpto.TabIndex = 334
        Me.LabelAGDpto.Text = "Control de asignaciones de clientes por coordinador"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel8.Controls.Add(Me.Buttonlimp)
        Me.Panel8.Controls.Add(Me.TextBoxusu)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Location = New System.Drawing.Point(8, 56)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(181, 44)
        Me.Panel8.TabIndex = 333
        '
        'Buttonlimp
        '
        Me.Buttonlimp.Location = New System.Drawing.Point(96, 16)
        Me.Buttonlimp.Name = "Buttonlimp"
        Me.Buttonlimp.Size = New System.Drawing.Size(75, 23)
        Me.Buttonlimp.TabIndex = 329
        Me.Buttonlimp.Text = "Limpiar"
        Me.Buttonlimp.UseVisualStyleBackColor = True
        '
        'TextBoxusu
        '
        Me.TextBoxusu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxusu.Location = New System.Drawing.Point(7, 19)
        Me.TextBoxusu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxusu.Name = "TextBoxusu"
        Me.TextBoxusu.Size = New System.Drawing.Size(83, 20)
        Me.TextBoxusu.TabIndex = 320
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 13)
        Me.Label18.TabIndex = 324
        Me.Label18.Text = "Coordinador"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 531)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1355, 26)
        Me.Panel2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(821, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(203, 25)
        Me.Label3.TabIndex = 337
        Me.Label3.Text = "Clientes asignados"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 25)
        Me.Label1.TabIndex = 335
        Me.Label1.Text = "Coordinador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(386, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(217, 25)
        Me.Label2.TabIndex = 336
        Me.Label2.Text = "Clientes disponibles"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 100)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(8, 431)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1345, 100)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 431)
        Me.Panel4.TabIndex = 3
        '
        'DataGridViewCoo
        '
        Me.DataGridViewCoo.AllowUserToAddRows = False
        Me.DataGridViewCoo.AllowUserToDeleteRows = False
        Me.DataGridViewCoo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCoo.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewCoo.EnableHeadersVisualStyles = False
        Me.DataGridViewCoo.Location = New System.Drawing.Point(8, 100)
        Me.DataGridViewCoo.Name = "DataGridViewCoo"
        Me.DataGridViewCoo.ReadOnly = True
        Me.DataGridViewCoo.RowHeadersWidth = 25
        Me.DataGridViewCoo.Size = New System.Drawing.Size(373, 431)
        Me.DataGridViewCoo.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(381, 100)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(10, 431)
        Me.Panel5.TabIndex = 6
        '
        'DataGridViewcoocli
        '
        Me.DataGridViewcoocli.AllowUserToAddRows = False
        Me.DataGridViewcoocli.AllowUserToDeleteRows = False
        Me.DataGridViewcoocli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewcoocli.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewcoocli.EnableHeadersVisualStyles = False
        Me.DataGridViewcoocli.Location = New System.Drawing.Point(391, 100)
        Me.DataGridViewcoocli.Name = "DataGridViewcoocli"
        Me.DataGridViewcoocli.ReadOnly = True
        Me.DataGridViewcoocli.RowHeadersWidth = 25
        Me.DataGridViewcoocli.Size = New System.Drawing.Size(424, 431)
        Me.DataGridViewcoocli.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.PictureBox1)
        Me.Panel6.Controls.Add(Me.PictureBox2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(815, 100)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(71, 431)
        Me.Panel6.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(0, 171)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(70, 32)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(3, 83)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 32)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'DataGridViewccoag
        '
        Me.DataGridViewccoag.AllowUserToAddRows = False
        Me.DataGridViewccoag.AllowUserToDeleteRows = False
        Me.DataGridViewccoag.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewccoag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewccoag.EnableHeadersVisualStyles = False
        Me.DataGridViewccoag.Location = New System.Drawing.Point(886, 100)
        Me.DataGridViewccoag.Name = "DataGridViewccoag"
        Me.DataGridViewccoag.ReadOnly = True
        Me.DataGridViewccoag.Size = New System.Drawing.Size(459, 431)
        Me.DataGridViewccoag.TabIndex = 9
        '
        'ControlCoordinadores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1355, 557)
        Me.Controls.Add(Me.DataGridViewccoag)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridViewcoocli)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.DataGridViewCoo)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlCoordinadores"
        Me.Text = "Control Coordinadores"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridViewCoo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewcoocli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewccoag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewCoo As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewcoocli As System.Windows.Forms.DataGridView
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Buttonlimp As System.Windows.Forms.Button
    Friend WithEvents TextBoxusu As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents LabelAGDpto As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewccoag As System.Windows.Forms.DataGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxclid As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Labelca As System.Windows.Forms.Label
    Friend WithEvents Labelcd As System.Windows.Forms.Label
    Friend WithEvents Labelcu As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEmpCoo As System.Windows.Forms.ComboBox
    Friend WithEvents Labelcosel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBoxclia As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
