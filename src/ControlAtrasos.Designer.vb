<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlAtrasos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlAtrasos))
        Me.DataGridViewformaAtrasos = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewAtras = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBoxNIFabuscar = New System.Windows.Forms.TextBox()
        Me.Labelatrasoscuantos = New System.Windows.Forms.Label()
        Me.ProgressBarAtrs = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Labeltradocatra = New System.Windows.Forms.Label()
        Me.Labeltraatra = New System.Windows.Forms.Label()
        Me.PictureBox1CCLI = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialogat = New System.Windows.Forms.FolderBrowserDialog()
        Me.DateTimePickerath = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickeratd = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBoxatenviados = New System.Windows.Forms.CheckBox()
        Me.CheckBoxatsinenviar = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridViewformaAtrasos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewAtras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewformaAtrasos
        '
        Me.DataGridViewformaAtrasos.AllowUserToAddRows = False
        Me.DataGridViewformaAtrasos.AllowUserToDeleteRows = False
        Me.DataGridViewformaAtrasos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewformaAtrasos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewformaAtrasos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewformaAtrasos.EnableHeadersVisualStyles = False
        Me.DataGridViewformaAtrasos.Location = New System.Drawing.Point(784, 80)
        Me.DataGridViewformaAtrasos.Name = "DataGridViewformaAtrasos"
        Me.DataGridViewformaAtrasos.ReadOnly = True
        Me.DataGridViewformaAtrasos.RowHeadersVisible = False
        Me.DataGridViewformaAtrasos.RowHeadersWidth = 5
        Me.DataGridViewformaAtrasos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewformaAtrasos.Size = New System.Drawing.Size(408, 510)
        Me.DataGridViewformaAtrasos.TabIndex = 291
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(774, 80)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 510)
        Me.Panel4.TabIndex = 290
        '
        'DataGridViewAtras
        '
        Me.DataGridViewAtras.AllowUserToAddRows = False
        Me.DataGridViewAtras.AllowUserToDeleteRows = False
        Me.DataGridViewAtras.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewAtras.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAtras.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewAtras.EnableHeadersVisualStyles = False
        Me.DataGridViewAtras.Location = New System.Drawing.Point(13, 80)
        Me.DataGridViewAtras.Name = "DataGridViewAtras"
        Me.DataGridViewAtras.ReadOnly = True
        Me.DataGridViewAtras.RowHeadersVisible = False
        Me.DataGridViewAtras.RowHeadersWidth = 5
        Me.DataGridViewAtras.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewAtras.Size = New System.Drawing.Size(761, 510)
        Me.DataGridViewAtras.TabIndex = 289
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(612, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 19)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Enviado a la APP"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(14, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 19)
        Me.Label15.TabIndex = 270
        Me.Label15.Text = "Atrasos"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 20)
        Me.Label2.TabIndex = 269
        Me.Label2.Text = "Ciente"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1192, 80)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 510)
        Me.Panel5.TabIndex = 287
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 510)
        Me.Panel3.TabIndex = 286
        '
        'TextBoxNIFabuscar
        '
        Me.TextBoxNIFabuscar.Location = New System.Drawing.Point(81, 19)
        Me.TextBoxNIFabuscar.Name = "TextBoxNIFabuscar"
        Me.TextBoxNIFabuscar.Size = New System.Drawing.Size(46, 20)
        Me.TextBoxNIFabuscar.TabIndex = 268
        '
        'Labelatrasoscuantos
        '
        Me.Labelatrasoscuantos.AutoSize = True
        Me.Labelatrasoscuantos.BackColor = System.Drawing.Color.Transparent
        Me.Labelatrasoscuantos.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelatrasoscuantos.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelatrasoscuantos.Location = New System.Drawing.Point(1118, 9)
        Me.Labelatrasoscuantos.Name = "Labelatrasoscuantos"
        Me.Labelatrasoscuantos.Size = New System.Drawing.Size(28, 29)
        Me.Labelatrasoscuantos.TabIndex = 121
        Me.Labelatrasoscuantos.Text = "0"
        '
        'ProgressBarAtrs
        '
        Me.ProgressBarAtrs.Location = New System.Drawing.Point(616, 12)
        Me.ProgressBarAtrs.Name = "ProgressBarAtrs"
        Me.ProgressBarAtrs.Size = New System.Drawing.Size(475, 23)
        Me.ProgressBarAtrs.TabIndex = 267
        Me.ProgressBarAtrs.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(324, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(225, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de atrasos"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 590)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1205, 42)
        Me.Panel1.TabIndex = 288
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxatsinenviar)
        Me.Panel2.Controls.Add(Me.CheckBoxatenviados)
        Me.Panel2.Controls.Add(Me.DateTimePickerath)
        Me.Panel2.Controls.Add(Me.DateTimePickeratd)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Labeltradocatra)
        Me.Panel2.Controls.Add(Me.Labeltraatra)
        Me.Panel2.Controls.Add(Me.PictureBox1CCLI)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxNIFabuscar)
        Me.Panel2.Controls.Add(Me.Labelatrasoscuantos)
        Me.Panel2.Controls.Add(Me.ProgressBarAtrs)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1205, 80)
        Me.Panel2.TabIndex = 285
        '
        'Labeltradocatra
        '
        Me.Labeltradocatra.AutoSize = True
        Me.Labeltradocatra.BackColor = System.Drawing.Color.Transparent
        Me.Labeltradocatra.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltradocatra.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltradocatra.Location = New System.Drawing.Point(834, 61)
        Me.Labeltradocatra.Name = "Labeltradocatra"
        Me.Labeltradocatra.Size = New System.Drawing.Size(16, 16)
        Me.Labeltradocatra.TabIndex = 281
        Me.Labeltradocatra.Text = "0"
        '
        'Labeltraatra
        '
        Me.Labeltraatra.AutoSize = True
        Me.Labeltraatra.BackColor = System.Drawing.Color.Transparent
        Me.Labeltraatra.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltraatra.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltraatra.Location = New System.Drawing.Point(130, 60)
        Me.Labeltraatra.Name = "Labeltraatra"
        Me.Labeltraatra.Size = New System.Drawing.Size(16, 16)
        Me.Labeltraatra.TabIndex = 280
        Me.Labeltraatra.Text = "0"
        '
        'PictureBox1CCLI
        '
        Me.PictureBox1CCLI.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1CCLI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1CCLI.Location = New System.Drawing.Point(441, 9)
        Me.PictureBox1CCLI.Name = "PictureBox1CCLI"
        Me.PictureBox1CCLI.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox1CCLI.TabIndex = 279
        Me.PictureBox1CCLI.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(995, 41)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(197, 33)
        Me.Button2.TabIndex = 272
        Me.Button2.Text = "Recuperar documentos"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FolderBrowserDialogat
        '
        '
        'DateTimePickerath
        '
        Me.DateTimePickerath.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerath.Location = New System.Drawing.Point(235, 19)
        Me.DateTimePickerath.Name = "DateTimePickerath"
        Me.DateTimePickerath.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePickerath.TabIndex = 328
        '
        'DateTimePickeratd
        '
        Me.DateTimePickeratd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickeratd.Location = New System.Drawing.Point(147, 19)
        Me.DateTimePickeratd.Name = "DateTimePickeratd"
        Me.DateTimePickeratd.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickeratd.TabIndex = 327
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(144, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 329
        Me.Label6.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(144, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 331
        Me.Label13.Text = "Fecha"
        Me.Label13.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(232, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 330
        Me.Label9.Text = "Hasta"
        '
        'CheckBoxatenviados
        '
        Me.CheckBoxatenviados.AutoSize = True
        Me.CheckBoxatenviados.Location = New System.Drawing.Point(324, 50)
        Me.CheckBoxatenviados.Name = "CheckBoxatenviados"
        Me.CheckBoxatenviados.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxatenviados.TabIndex = 332
        Me.CheckBoxatenviados.Text = "Ver enviados cliente"
        Me.CheckBoxatenviados.UseVisualStyleBackColor = True
        '
        'CheckBoxatsinenviar
        '
        Me.CheckBoxatsinenviar.AutoSize = True
        Me.CheckBoxatsinenviar.Checked = True
        Me.CheckBoxatsinenviar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxatsinenviar.Location = New System.Drawing.Point(452, 50)
        Me.CheckBoxatsinenviar.Name = "CheckBoxatsinenviar"
        Me.CheckBoxatsinenviar.Size = New System.Drawing.Size(135, 17)
        Me.CheckBoxatsinenviar.TabIndex = 333
        Me.CheckBoxatsinenviar.Text = "Ver sin enviar al cliente"
        Me.CheckBoxatsinenviar.UseVisualStyleBackColor = True
        '
        'ControlAtrasos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1205, 632)
        Me.Controls.Add(Me.DataGridViewformaAtrasos)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewAtras)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlAtrasos"
        Me.Text = "Control Atrasos"
        CType(Me.DataGridViewformaAtrasos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewAtras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewformaAtrasos As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewAtras As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxNIFabuscar As System.Windows.Forms.TextBox
    Friend WithEvents Labelatrasoscuantos As System.Windows.Forms.Label
    Friend WithEvents ProgressBarAtrs As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1CCLI As System.Windows.Forms.PictureBox
    Friend WithEvents Labeltradocatra As System.Windows.Forms.Label
    Friend WithEvents Labeltraatra As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialogat As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents DateTimePickerath As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickeratd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxatsinenviar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxatenviados As System.Windows.Forms.CheckBox
End Class
