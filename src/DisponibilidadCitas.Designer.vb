<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisponibilidadCitas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisponibilidadCitas))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label44 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.MaskedTextBoxdcthf = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBoxdcthi = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.DateTimePickerDCTDESDE = New System.Windows.Forms.DateTimePicker
        Me.DateTimePickerDCTHASTA = New System.Windows.Forms.DateTimePicker
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.DataGridViewDCT = New System.Windows.Forms.DataGridView
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewDCT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(716, 63)
        Me.Panel1.TabIndex = 0
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label44.Location = New System.Drawing.Point(12, 9)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(222, 23)
        Me.Label44.TabIndex = 310
        Me.Label44.Text = "Control Disponibilidad"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox4PREP)
        Me.Panel2.Controls.Add(Me.PictureBox3PREP)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.MaskedTextBoxdcthf)
        Me.Panel2.Controls.Add(Me.MaskedTextBoxdcthi)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePickerDCTDESDE)
        Me.Panel2.Controls.Add(Me.DateTimePickerDCTHASTA)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(322, 405)
        Me.Panel2.TabIndex = 1
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(158, 166)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 250
        Me.PictureBox4PREP.TabStop = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(158, 43)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 249
        Me.PictureBox3PREP.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(22, 168)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 248
        Me.Label21.Text = "Hora hasta"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(25, 130)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 13)
        Me.Label20.TabIndex = 247
        Me.Label20.Text = "Hora desde"
        '
        'MaskedTextBoxdcthf
        '
        Me.MaskedTextBoxdcthf.Location = New System.Drawing.Point(25, 182)
        Me.MaskedTextBoxdcthf.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBoxdcthf.Mask = "00:00"
        Me.MaskedTextBoxdcthf.Name = "MaskedTextBoxdcthf"
        Me.MaskedTextBoxdcthf.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBoxdcthf.TabIndex = 246
        Me.MaskedTextBoxdcthf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxdcthf.ValidatingType = GetType(Date)
        '
        'MaskedTextBoxdcthi
        '
        Me.MaskedTextBoxdcthi.Location = New System.Drawing.Point(25, 144)
        Me.MaskedTextBoxdcthi.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBoxdcthi.Mask = "00:00"
        Me.MaskedTextBoxdcthi.Name = "MaskedTextBoxdcthi"
        Me.MaskedTextBoxdcthi.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBoxdcthi.TabIndex = 245
        Me.MaskedTextBoxdcthi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxdcthi.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(21, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 244
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "Desde"
        '
        'DateTimePickerDCTDESDE
        '
        Me.DateTimePickerDCTDESDE.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDCTDESDE.Location = New System.Drawing.Point(25, 43)
        Me.DateTimePickerDCTDESDE.Name = "DateTimePickerDCTDESDE"
        Me.DateTimePickerDCTDESDE.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerDCTDESDE.TabIndex = 241
        '
        'DateTimePickerDCTHASTA
        '
        Me.DateTimePickerDCTHASTA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDCTHASTA.Location = New System.Drawing.Point(24, 86)
        Me.DateTimePickerDCTHASTA.Name = "DateTimePickerDCTHASTA"
        Me.DateTimePickerDCTHASTA.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePickerDCTHASTA.TabIndex = 242
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(322, 447)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(394, 21)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(706, 63)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 384)
        Me.Panel4.TabIndex = 3
        '
        'DataGridViewDCT
        '
        Me.DataGridViewDCT.AllowUserToAddRows = False
        Me.DataGridViewDCT.AllowUserToDeleteRows = False
        Me.DataGridViewDCT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewDCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewDCT.EnableHeadersVisualStyles = False
        Me.DataGridViewDCT.Location = New System.Drawing.Point(322, 63)
        Me.DataGridViewDCT.Name = "DataGridViewDCT"
        Me.DataGridViewDCT.RowHeadersWidth = 25
        Me.DataGridViewDCT.Size = New System.Drawing.Size(384, 384)
        Me.DataGridViewDCT.TabIndex = 4
        '
        'DisponibilidadCitas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(716, 468)
        Me.Controls.Add(Me.DataGridViewDCT)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DisponibilidadCitas"
        Me.Text = "Disponibilidad Citas"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewDCT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewDCT As System.Windows.Forms.DataGridView
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDCTDESDE As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerDCTHASTA As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBoxdcthf As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBoxdcthi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents PictureBox4PREP As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3PREP As System.Windows.Forms.PictureBox
End Class
