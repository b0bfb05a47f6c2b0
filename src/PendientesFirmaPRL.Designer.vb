<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PendientesFirmaPRL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PendientesFirmaPRL))
        Me.Label5p = New System.Windows.Forms.Label()
        Me.Label7p = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2vp = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4vp = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker1vp = New System.Windows.Forms.DateTimePicker()
        Me.DataGridVerfirprl = New System.Windows.Forms.DataGridView()
        Me.CheckBox1VPFEMP = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox2vf = New System.Windows.Forms.CheckBox()
        Me.CheckBox1vf = New System.Windows.Forms.CheckBox()
        Me.ListBox1VPETT = New System.Windows.Forms.ListBox()
        Me.ListBox3VPETT = New System.Windows.Forms.ListBox()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox8VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox1VPETTtr = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETT = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.PictureBox1vfc = New System.Windows.Forms.PictureBox()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.DataGridVerfirprl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1vfc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5p
        '
        Me.Label5p.AutoSize = True
        Me.Label5p.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5p.ForeColor = System.Drawing.Color.Black
        Me.Label5p.Location = New System.Drawing.Point(1135, 122)
        Me.Label5p.Name = "Label5p"
        Me.Label5p.Size = New System.Drawing.Size(19, 20)
        Me.Label5p.TabIndex = 316
        Me.Label5p.Text = "0"
        '
        'Label7p
        '
        Me.Label7p.AutoSize = True
        Me.Label7p.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7p.ForeColor = System.Drawing.Color.Black
        Me.Label7p.Location = New System.Drawing.Point(908, 121)
        Me.Label7p.Name = "Label7p"
        Me.Label7p.Size = New System.Drawing.Size(221, 20)
        Me.Label7p.TabIndex = 315
        Me.Label7p.Text = "Total de trabajadores encontrados"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(109, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 308
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2vp
        '
        Me.ComboBox2vp.FormattingEnabled = True
        Me.ComboBox2vp.Location = New System.Drawing.Point(112, 27)
        Me.ComboBox2vp.Name = "ComboBox2vp"
        Me.ComboBox2vp.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2vp.TabIndex = 306
        Me.ComboBox2vp.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(11, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 307
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4vp
        '
        Me.ComboBox4vp.FormattingEnabled = True
        Me.ComboBox4vp.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "GALVONOR", "HORECA"})
        Me.ComboBox4vp.Location = New System.Drawing.Point(12, 27)
        Me.ComboBox4vp.Name = "ComboBox4vp"
        Me.ComboBox4vp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4vp.TabIndex = 305
        Me.ComboBox4vp.Text = "ETT"
        '
        'DateTimePicker1vp
        '
        Me.DateTimePicker1vp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1vp.Location = New System.Drawing.Point(1144, 24)
        Me.DateTimePicker1vp.Name = "DateTimePicker1vp"
        Me.DateTimePicker1vp.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1vp.TabIndex = 301
        Me.DateTimePicker1vp.Visible = False
        '
        'DataGridVerfirprl
        '
        Me.DataGridVerfirprl.AllowUserToAddRows = False
        Me.DataGridVerfirprl.AllowUserToDeleteRows = False
        Me.DataGridVerfirprl.AllowUserToOrderColumns = True
        Me.DataGridVerfirprl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVerfirprl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridVerfirprl.EnableHeadersVisualStyles = False
        Me.DataGridVerfirprl.Location = New System.Drawing.Point(21, 144)
        Me.DataGridVerfirprl.Name = "DataGridVerfirprl"
        Me.DataGridVerfirprl.ReadOnly = True
        Me.DataGridVerfirprl.RowHeadersWidth = 20
        Me.DataGridVerfirprl.Size = New System.Drawing.Size(1302, 509)
        Me.DataGridVerfirprl.TabIndex = 146
        '
        'CheckBox1VPFEMP
        '
        Me.CheckBox1VPFEMP.AutoSize = True
        Me.CheckBox1VPFEMP.Location = New System.Drawing.Point(233, 29)
        Me.CheckBox1VPFEMP.Name = "CheckBox1VPFEMP"
        Me.CheckBox1VPFEMP.Size = New System.Drawing.Size(165, 17)
        Me.CheckBox1VPFEMP.TabIndex = 320
        Me.CheckBox1VPFEMP.Text = "Ignorar empresa y delegación"
        Me.CheckBox1VPFEMP.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBox2vf)
        Me.Panel2.Controls.Add(Me.CheckBox1vf)
        Me.Panel2.Controls.Add(Me.ListBox1VPETT)
        Me.Panel2.Controls.Add(Me.ListBox3VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBox8VPETT)
        Me.Panel2.Controls.Add(Me.TextBox11VPETT)
        Me.Panel2.Controls.Add(Me.TextBox1VPETTtr)
        Me.Panel2.Controls.Add(Me.TextBox2VPETT)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Controls.Add(Me.PictureBox1vfc)
        Me.Panel2.Controls.Add(Me.CheckBox1VPFEMP)
        Me.Panel2.Controls.Add(Me.Label5p)
        Me.Panel2.Controls.Add(Me.Label7p)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2vp)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4vp)
        Me.Panel2.Controls.Add(Me.DateTimePicker1vp)
        Me.Panel2.Controls.Add(Me.PictureBox1vp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(21, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1302, 144)
        Me.Panel2.TabIndex = 143
        '
        'CheckBox2vf
        '
        Me.CheckBox2vf.AutoSize = True
        Me.CheckBox2vf.Checked = True
        Me.CheckBox2vf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2vf.Location = New System.Drawing.Point(462, 29)
        Me.CheckBox2vf.Name = "CheckBox2vf"
        Me.CheckBox2vf.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox2vf.TabIndex = 336
        Me.CheckBox2vf.Text = "Ver firmados"
        Me.CheckBox2vf.UseVisualStyleBackColor = True
        '
        'CheckBox1vf
        '
        Me.CheckBox1vf.AutoSize = True
        Me.CheckBox1vf.Checked = True
        Me.CheckBox1vf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1vf.Location = New System.Drawing.Point(462, 10)
        Me.CheckBox1vf.Name = "CheckBox1vf"
        Me.CheckBox1vf.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox1vf.TabIndex = 335
        Me.CheckBox1vf.Text = "Ver sin fimar"
        Me.CheckBox1vf.UseVisualStyleBackColor = True
        '
        'ListBox1VPETT
        '
        Me.ListBox1VPETT.FormattingEnabled = True
        Me.ListBox1VPETT.Location = New System.Drawing.Point(621, 88)
        Me.ListBox1VPETT.Name = "ListBox1VPETT"
        Me.ListBox1VPETT.Size = New System.Drawing.Size(205, 56)
        Me.ListBox1VPETT.TabIndex = 333
        Me.ListBox1VPETT.Visible = False
        '
        'ListBox3VPETT
        '
        Me.ListBox3VPETT.FormattingEnabled = True
        Me.ListBox3VPETT.Location = New System.Drawing.Point(49, 89)
        Me.ListBox3VPETT.Name = "ListBox3VPETT"
        Me.ListBox3VPETT.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3VPETT.TabIndex = 334
        Me.ListBox3VPETT.Visible = False
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(281, 69)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(289, 21)
        Me.ComboBox3VPETT.TabIndex = 331
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(278, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 332
        Me.Label5.Text = "Subcliente"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(618, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 329
        Me.Label1.Text = "Trabajador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(45, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 328
        Me.Label2.Text = "Cliente"
        '
        'TextBox8VPETT
        '
        Me.TextBox8VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETT.Location = New System.Drawing.Point(49, 69)
        Me.TextBox8VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETT.Name = "TextBox8VPETT"
        Me.TextBox8VPETT.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETT.TabIndex = 327
        '
        'TextBox11VPETT
        '
        Me.TextBox11VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETT.Location = New System.Drawing.Point(10, 69)
        Me.TextBox11VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETT.Name = "TextBox11VPETT"
        Me.TextBox11VPETT.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETT.TabIndex = 326
        '
        'TextBox1VPETTtr
        '
        Me.TextBox1VPETTtr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTtr.Location = New System.Drawing.Point(576, 69)
        Me.TextBox1VPETTtr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTtr.Name = "TextBox1VPETTtr"
        Me.TextBox1VPETTtr.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTtr.TabIndex = 324
        '
        'TextBox2VPETT
        '
        Me.TextBox2VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETT.Location = New System.Drawing.Point(621, 69)
        Me.TextBox2VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETT.Name = "TextBox2VPETT"
        Me.TextBox2VPETT.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETT.TabIndex = 325
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(46, 73)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 330
        Me.LabelCliente.Text = "Label5"
        '
        'PictureBox1vfc
        '
        Me.PictureBox1vfc.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1vfc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vfc.Location = New System.Drawing.Point(1029, 10)
        Me.PictureBox1vfc.Name = "PictureBox1vfc"
        Me.PictureBox1vfc.Size = New System.Drawing.Size(42, 45)
        Me.PictureBox1vfc.TabIndex = 323
        Me.PictureBox1vfc.TabStop = False
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(856, 17)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1vp.TabIndex = 299
        Me.PictureBox1vp.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1323, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 653)
        Me.Panel5.TabIndex = 145
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(21, 653)
        Me.Panel3.TabIndex = 144
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(3, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(388, 29)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Control pendientes de firma PRL"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 653)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1336, 46)
        Me.Panel1.TabIndex = 142
        '
        'PendientesFirmaPRL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1336, 699)
        Me.Controls.Add(Me.DataGridVerfirprl)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PendientesFirmaPRL"
        Me.Text = "Pendientes Firma PRL"
        CType(Me.DataGridVerfirprl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1vfc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5p As System.Windows.Forms.Label
    Friend WithEvents Label7p As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2vp As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4vp As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker1vp As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridVerfirprl As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1vfc As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1VPFEMP As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1vp As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListBox1VPETT As System.Windows.Forms.ListBox
    Friend WithEvents ComboBox3VPETT As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox8VPETT As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11VPETT As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1VPETTtr As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2VPETT As System.Windows.Forms.TextBox
    Friend WithEvents LabelCliente As System.Windows.Forms.Label
    Friend WithEvents ListBox3VPETT As System.Windows.Forms.ListBox
    Friend WithEvents CheckBox2vf As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1vf As System.Windows.Forms.CheckBox
End Class
