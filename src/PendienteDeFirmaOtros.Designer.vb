<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PendienteDeFirmaOtros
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
        Me.DataGridVerfir = New System.Windows.Forms.DataGridView()
        Me.CheckBox1VPFEMP = New System.Windows.Forms.CheckBox()
        Me.CheckBox3PFR = New System.Windows.Forms.CheckBox()
        Me.CheckBox2PFR = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2vp = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4vp = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1vp = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.DataGridVerfir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridVerfir
        '
        Me.DataGridVerfir.AllowUserToAddRows = False
        Me.DataGridVerfir.AllowUserToDeleteRows = False
        Me.DataGridVerfir.AllowUserToOrderColumns = True
        Me.DataGridVerfir.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVerfir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridVerfir.EnableHeadersVisualStyles = False
        Me.DataGridVerfir.Location = New System.Drawing.Point(21, 131)
        Me.DataGridVerfir.Name = "DataGridVerfir"
        Me.DataGridVerfir.ReadOnly = True
        Me.DataGridVerfir.RowHeadersWidth = 20
        Me.DataGridVerfir.Size = New System.Drawing.Size(1146, 408)
        Me.DataGridVerfir.TabIndex = 146
        '
        'CheckBox1VPFEMP
        '
        Me.CheckBox1VPFEMP.AutoSize = True
        Me.CheckBox1VPFEMP.Location = New System.Drawing.Point(14, 54)
        Me.CheckBox1VPFEMP.Name = "CheckBox1VPFEMP"
        Me.CheckBox1VPFEMP.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox1VPFEMP.TabIndex = 320
        Me.CheckBox1VPFEMP.Text = "Ignorar empresa"
        Me.CheckBox1VPFEMP.UseVisualStyleBackColor = True
        Me.CheckBox1VPFEMP.Visible = False
        '
        'CheckBox3PFR
        '
        Me.CheckBox3PFR.AutoSize = True
        Me.CheckBox3PFR.Location = New System.Drawing.Point(654, 27)
        Me.CheckBox3PFR.Name = "CheckBox3PFR"
        Me.CheckBox3PFR.Size = New System.Drawing.Size(185, 17)
        Me.CheckBox3PFR.TabIndex = 319
        Me.CheckBox3PFR.Text = "Otra documentación con contrato"
        Me.CheckBox3PFR.UseVisualStyleBackColor = True
        Me.CheckBox3PFR.Visible = False
        '
        'CheckBox2PFR
        '
        Me.CheckBox2PFR.AutoSize = True
        Me.CheckBox2PFR.Checked = True
        Me.CheckBox2PFR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2PFR.Location = New System.Drawing.Point(477, 27)
        Me.CheckBox2PFR.Name = "CheckBox2PFR"
        Me.CheckBox2PFR.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox2PFR.TabIndex = 318
        Me.CheckBox2PFR.Text = "Ver documentos sin contrato"
        Me.CheckBox2PFR.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBox1VPFEMP)
        Me.Panel2.Controls.Add(Me.CheckBox3PFR)
        Me.Panel2.Controls.Add(Me.CheckBox2PFR)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2vp)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4vp)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePicker1vp)
        Me.Panel2.Controls.Add(Me.PictureBox1vp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(21, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1146, 131)
        Me.Panel2.TabIndex = 143
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(526, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 20)
        Me.Label5.TabIndex = 316
        Me.Label5.Text = "0"
        Me.Label5.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(299, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(221, 20)
        Me.Label7.TabIndex = 315
        Me.Label7.Text = "Total de trabajadores encontrados"
        Me.Label7.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(789, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 20)
        Me.Label3.TabIndex = 314
        Me.Label3.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 313
        Me.Label1.Text = "Apellidos a buscar"
        Me.Label1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(101, 103)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(192, 20)
        Me.TextBox1.TabIndex = 312
        Me.TextBox1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(584, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 20)
        Me.Label2.TabIndex = 311
        Me.Label2.Text = "Total de registros encontrados"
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
        Me.ComboBox4vp.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox4vp.Location = New System.Drawing.Point(12, 27)
        Me.ComboBox4vp.Name = "ComboBox4vp"
        Me.ComboBox4vp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4vp.TabIndex = 305
        Me.ComboBox4vp.Text = "ETT"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(224, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 303
        Me.Label6.Text = "Desde"
        '
        'DateTimePicker1vp
        '
        Me.DateTimePicker1vp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1vp.Location = New System.Drawing.Point(227, 28)
        Me.DateTimePicker1vp.Name = "DateTimePicker1vp"
        Me.DateTimePicker1vp.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1vp.TabIndex = 301
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(347, 14)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1vp.TabIndex = 299
        Me.PictureBox1vp.TabStop = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(5, 3)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(13, 214)
        Me.CheckedListBox1.TabIndex = 301
        Me.CheckedListBox1.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1167, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 539)
        Me.Panel5.TabIndex = 145
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.CheckedListBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(21, 539)
        Me.Panel3.TabIndex = 144
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(8, 223)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(10, 47)
        Me.PictureBox2.TabIndex = 302
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(3, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(338, 29)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Control pendientes de firma"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 539)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1180, 46)
        Me.Panel1.TabIndex = 142
        '
        'PendienteDeFirmaOtros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 585)
        Me.Controls.Add(Me.DataGridVerfir)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "PendienteDeFirmaOtros"
        Me.Text = "PendienteDeFirmaOtros"
        CType(Me.DataGridVerfir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridVerfir As DataGridView
    Friend WithEvents CheckBox1VPFEMP As CheckBox
    Friend WithEvents CheckBox3PFR As CheckBox
    Friend WithEvents CheckBox2PFR As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox2vp As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4vp As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1vp As DateTimePicker
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel1 As Panel
End Class
