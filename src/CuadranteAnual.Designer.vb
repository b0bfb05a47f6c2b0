<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CuadranteAnual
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CuadranteAnual))
        Me.DataGridView1CUPISa = New System.Windows.Forms.DataGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6totales = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox5CUPISa = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2an = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2CUPISa = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBoxempguvCA = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxBcli = New System.Windows.Forms.TextBox()
        Me.TextBoxBconc = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1CUPISa = New System.Windows.Forms.PictureBox()
        Me.PictureBox2CUPISa = New System.Windows.Forms.PictureBox()
        Me.TextBox1CUPISa = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxguardia = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridView1CUPISa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1CUPISa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CUPISa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1CUPISa
        '
        Me.DataGridView1CUPISa.AllowUserToAddRows = False
        Me.DataGridView1CUPISa.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1CUPISa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1CUPISa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1CUPISa.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1CUPISa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1CUPISa.EnableHeadersVisualStyles = False
        Me.DataGridView1CUPISa.Location = New System.Drawing.Point(13, 141)
        Me.DataGridView1CUPISa.Name = "DataGridView1CUPISa"
        Me.DataGridView1CUPISa.RowHeadersWidth = 10
        Me.DataGridView1CUPISa.Size = New System.Drawing.Size(1528, 707)
        Me.DataGridView1CUPISa.TabIndex = 134
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(268, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Cuadrante Pisos anual"
        '
        'Label6totales
        '
        Me.Label6totales.AutoSize = True
        Me.Label6totales.BackColor = System.Drawing.Color.Transparent
        Me.Label6totales.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6totales.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6totales.Location = New System.Drawing.Point(1016, 52)
        Me.Label6totales.Name = "Label6totales"
        Me.Label6totales.Size = New System.Drawing.Size(28, 29)
        Me.Label6totales.TabIndex = 276
        Me.Label6totales.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(885, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 29)
        Me.Label5.TabIndex = 275
        Me.Label5.Text = "Total : "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(828, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 273
        Me.Label4.Text = "0 %"
        '
        'ComboBox5CUPISa
        '
        Me.ComboBox5CUPISa.FormattingEnabled = True
        Me.ComboBox5CUPISa.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5CUPISa.Location = New System.Drawing.Point(369, 25)
        Me.ComboBox5CUPISa.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5CUPISa.Name = "ComboBox5CUPISa"
        Me.ComboBox5CUPISa.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5CUPISa.TabIndex = 256
        Me.ComboBox5CUPISa.Text = "2022"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(366, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 253
        Me.Label10.Text = "Año"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 848)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1528, 35)
        Me.Panel1.TabIndex = 133
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(393, 6)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(395, 19)
        Me.ProgressBar1.TabIndex = 272
        Me.ProgressBar1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(480, 47)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(205, 43)
        Me.ListBox1.TabIndex = 247
        Me.ListBox1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(435, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 250
        Me.Label3.Text = "Trabajador"
        '
        'TextBox2an
        '
        Me.TextBox2an.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2an.Location = New System.Drawing.Point(480, 27)
        Me.TextBox2an.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2an.Name = "TextBox2an"
        Me.TextBox2an.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2an.TabIndex = 249
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(248, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2CUPISa
        '
        Me.ComboBox2CUPISa.FormattingEnabled = True
        Me.ComboBox2CUPISa.Location = New System.Drawing.Point(251, 25)
        Me.ComboBox2CUPISa.Name = "ComboBox2CUPISa"
        Me.ComboBox2CUPISa.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2CUPISa.TabIndex = 182
        Me.ComboBox2CUPISa.Text = "Madrid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 183
        Me.Label2.Text = "Empresa"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 141)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 742)
        Me.Panel3.TabIndex = 131
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxguardia)
        Me.Panel2.Controls.Add(Me.ListBoxempguvCA)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBoxBcli)
        Me.Panel2.Controls.Add(Me.TextBoxBconc)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label6totales)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.PictureBox1CUPISa)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox2CUPISa)
        Me.Panel2.Controls.Add(Me.ComboBox5CUPISa)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBox1CUPISa)
        Me.Panel2.Controls.Add(Me.TextBox2an)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2CUPISa)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1541, 141)
        Me.Panel2.TabIndex = 130
        '
        'ListBoxempguvCA
        '
        Me.ListBoxempguvCA.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvCA.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvCA.FormattingEnabled = True
        Me.ListBoxempguvCA.ItemHeight = 16
        Me.ListBoxempguvCA.Location = New System.Drawing.Point(15, 27)
        Me.ListBoxempguvCA.Name = "ListBoxempguvCA"
        Me.ListBoxempguvCA.Size = New System.Drawing.Size(211, 100)
        Me.ListBoxempguvCA.TabIndex = 370
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(408, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 281
        Me.Label7.Text = "Concepto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(251, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 280
        Me.Label6.Text = "Cliente"
        '
        'TextBoxBcli
        '
        Me.TextBoxBcli.Location = New System.Drawing.Point(251, 115)
        Me.TextBoxBcli.Name = "TextBoxBcli"
        Me.TextBoxBcli.Size = New System.Drawing.Size(154, 20)
        Me.TextBoxBcli.TabIndex = 279
        '
        'TextBoxBconc
        '
        Me.TextBoxBconc.Location = New System.Drawing.Point(411, 115)
        Me.TextBoxBconc.Name = "TextBoxBconc"
        Me.TextBoxBconc.Size = New System.Drawing.Size(154, 20)
        Me.TextBoxBconc.TabIndex = 278
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(706, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(58, 24)
        Me.Button1.TabIndex = 277
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1CUPISa
        '
        Me.PictureBox1CUPISa.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1CUPISa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CUPISa.Location = New System.Drawing.Point(254, 54)
        Me.PictureBox1CUPISa.Name = "PictureBox1CUPISa"
        Me.PictureBox1CUPISa.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox1CUPISa.TabIndex = 22
        Me.PictureBox1CUPISa.TabStop = False
        '
        'PictureBox2CUPISa
        '
        Me.PictureBox2CUPISa.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPISa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPISa.Location = New System.Drawing.Point(813, 36)
        Me.PictureBox2CUPISa.Name = "PictureBox2CUPISa"
        Me.PictureBox2CUPISa.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPISa.TabIndex = 271
        Me.PictureBox2CUPISa.TabStop = False
        '
        'TextBox1CUPISa
        '
        Me.TextBox1CUPISa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1CUPISa.Location = New System.Drawing.Point(435, 27)
        Me.TextBox1CUPISa.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1CUPISa.Name = "TextBox1CUPISa"
        Me.TextBox1CUPISa.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1CUPISa.TabIndex = 248
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1541, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 883)
        Me.Panel5.TabIndex = 132
        '
        'CheckBoxguardia
        '
        Me.CheckBoxguardia.AutoSize = True
        Me.CheckBoxguardia.Location = New System.Drawing.Point(363, 63)
        Me.CheckBoxguardia.Name = "CheckBoxguardia"
        Me.CheckBoxguardia.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxguardia.TabIndex = 436
        Me.CheckBoxguardia.Text = "Guardia"
        Me.CheckBoxguardia.UseVisualStyleBackColor = True
        '
        'CuadranteAnual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1554, 883)
        Me.Controls.Add(Me.DataGridView1CUPISa)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CuadranteAnual"
        Me.Text = "Cuadrante Anual"
        CType(Me.DataGridView1CUPISa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1CUPISa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CUPISa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1CUPISa As System.Windows.Forms.DataGridView
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6totales As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1CUPISa As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2CUPISa As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox5CUPISa As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2an As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2CUPISa As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1CUPISa As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxBconc As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBcli As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxempguvCA As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxguardia As System.Windows.Forms.CheckBox
End Class
