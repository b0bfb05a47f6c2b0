<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubirPrecios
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SubirPrecios))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DateTimePickercontfechaf = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxconlab = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxcov = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxCliNO = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxincre = New System.Windows.Forms.TextBox()
        Me.labelemp = New System.Windows.Forms.Label()
        Me.PictureBox1CCLI = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBoxspemp = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ProgressBarsp = New System.Windows.Forms.ProgressBar()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridViewsubpre = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridViewsubpre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1400, 127)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 546)
        Me.Panel5.TabIndex = 308
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.DateTimePickercontfechaf)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxconlab)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBoxcov)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxCliNO)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.TextBoxincre)
        Me.Panel2.Controls.Add(Me.labelemp)
        Me.Panel2.Controls.Add(Me.PictureBox1CCLI)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ComboBoxspemp)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1400, 127)
        Me.Panel2.TabIndex = 306
        '
        'DateTimePickercontfechaf
        '
        Me.DateTimePickercontfechaf.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercontfechaf.Location = New System.Drawing.Point(366, 76)
        Me.DateTimePickercontfechaf.Name = "DateTimePickercontfechaf"
        Me.DateTimePickercontfechaf.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercontfechaf.TabIndex = 333
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(363, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(137, 15)
        Me.Label13.TabIndex = 334
        Me.Label13.Text = "Contratos desde que fecha"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(587, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 318
        Me.Label6.Text = "Ejemp 1.1 = 10%"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(587, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 317
        Me.Label1.Text = "Ejemp 1.05 = 05%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(127, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 13)
        Me.Label5.TabIndex = 316
        Me.Label5.Text = "todos separados por coma"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(218, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 315
        Me.Label4.Text = "Convenio laboral"
        '
        'TextBoxconlab
        '
        Me.TextBoxconlab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxconlab.Location = New System.Drawing.Point(220, 76)
        Me.TextBoxconlab.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxconlab.Name = "TextBoxconlab"
        Me.TextBoxconlab.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxconlab.TabIndex = 314
        Me.TextBoxconlab.Text = "0"
        Me.TextBoxconlab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(137, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 313
        Me.Label3.Text = "Convenio"
        '
        'TextBoxcov
        '
        Me.TextBoxcov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcov.Location = New System.Drawing.Point(130, 76)
        Me.TextBoxcov.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcov.Name = "TextBoxcov"
        Me.TextBoxcov.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxcov.TabIndex = 312
        Me.TextBoxcov.Text = "0"
        Me.TextBoxcov.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(137, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 311
        Me.Label2.Text = "Clientes no"
        '
        'TextBoxCliNO
        '
        Me.TextBoxCliNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCliNO.Location = New System.Drawing.Point(130, 30)
        Me.TextBoxCliNO.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxCliNO.Name = "TextBoxCliNO"
        Me.TextBoxCliNO.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxCliNO.TabIndex = 310
        Me.TextBoxCliNO.Text = "0"
        Me.TextBoxCliNO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(696, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 40)
        Me.Button1.TabIndex = 308
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.Location = New System.Drawing.Point(597, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(54, 13)
        Me.Label19.TabIndex = 307
        Me.Label19.Text = "Icremento"
        '
        'TextBoxincre
        '
        Me.TextBoxincre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxincre.Location = New System.Drawing.Point(590, 29)
        Me.TextBoxincre.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxincre.Name = "TextBoxincre"
        Me.TextBoxincre.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxincre.TabIndex = 306
        Me.TextBoxincre.Text = "0"
        Me.TextBoxincre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labelemp
        '
        Me.labelemp.AutoSize = True
        Me.labelemp.ForeColor = System.Drawing.Color.Black
        Me.labelemp.Location = New System.Drawing.Point(46, 103)
        Me.labelemp.Name = "labelemp"
        Me.labelemp.Size = New System.Drawing.Size(13, 13)
        Me.labelemp.TabIndex = 305
        Me.labelemp.Text = "0"
        '
        'PictureBox1CCLI
        '
        Me.PictureBox1CCLI.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1CCLI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CCLI.Location = New System.Drawing.Point(482, 10)
        Me.PictureBox1CCLI.Name = "PictureBox1CCLI"
        Me.PictureBox1CCLI.Size = New System.Drawing.Size(45, 40)
        Me.PictureBox1CCLI.TabIndex = 304
        Me.PictureBox1CCLI.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(366, 10)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 40)
        Me.Button4.TabIndex = 127
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(11, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 303
        Me.Label12.Text = "Empresa"
        '
        'ComboBoxspemp
        '
        Me.ComboBoxspemp.FormattingEnabled = True
        Me.ComboBoxspemp.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxspemp.Location = New System.Drawing.Point(14, 29)
        Me.ComboBoxspemp.Name = "ComboBoxspemp"
        Me.ComboBoxspemp.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxspemp.TabIndex = 302
        Me.ComboBoxspemp.Text = "ETT"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1212, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 16)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(302, 29)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Subir precios facturación"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.ProgressBarsp)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(13, 673)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1400, 44)
        Me.Panel3.TabIndex = 309
        '
        'ProgressBarsp
        '
        Me.ProgressBarsp.Location = New System.Drawing.Point(304, 9)
        Me.ProgressBarsp.Name = "ProgressBarsp"
        Me.ProgressBarsp.Size = New System.Drawing.Size(1083, 23)
        Me.ProgressBarsp.TabIndex = 295
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(13, 717)
        Me.Panel6.TabIndex = 307
        '
        'DataGridViewsubpre
        '
        Me.DataGridViewsubpre.AllowUserToAddRows = False
        Me.DataGridViewsubpre.AllowUserToDeleteRows = False
        Me.DataGridViewsubpre.AllowUserToOrderColumns = True
        Me.DataGridViewsubpre.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewsubpre.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewsubpre.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewsubpre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewsubpre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewsubpre.EnableHeadersVisualStyles = False
        Me.DataGridViewsubpre.Location = New System.Drawing.Point(13, 127)
        Me.DataGridViewsubpre.Name = "DataGridViewsubpre"
        Me.DataGridViewsubpre.ReadOnly = True
        Me.DataGridViewsubpre.RowHeadersWidth = 25
        Me.DataGridViewsubpre.RowTemplate.Height = 20
        Me.DataGridViewsubpre.Size = New System.Drawing.Size(1387, 546)
        Me.DataGridViewsubpre.TabIndex = 311
        '
        'SubirPrecios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1413, 717)
        Me.Controls.Add(Me.DataGridViewsubpre)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SubirPrecios"
        Me.Text = "Subir Precios"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridViewsubpre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents ComboBoxspemp As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ProgressBarsp As ProgressBar
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridViewsubpre As DataGridView
    Friend WithEvents PictureBox1CCLI As PictureBox
    Friend WithEvents labelemp As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxconlab As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxcov As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxCliNO As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBoxincre As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePickercontfechaf As DateTimePicker
    Friend WithEvents Label13 As Label
End Class
