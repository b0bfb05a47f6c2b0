<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diasCotizadosTra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(diasCotizadosTra))
        Me.DateTimePickerfecha = New System.Windows.Forms.DateTimePicker()
        Me.ListBox1VPETTcz = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1VPETTcz = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTcz = New System.Windows.Forms.TextBox()
        Me.ComboBoxdelcz = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridViewdiastra = New System.Windows.Forms.DataGridView()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Buttonbusdias = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxhoy = New System.Windows.Forms.CheckBox()
        Me.CheckBoxactivo = New System.Windows.Forms.CheckBox()
        Me.LabelTabajador = New System.Windows.Forms.Label()
        Me.CheckBoxCCC = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateTimePickerfecha
        '
        Me.DateTimePickerfecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfecha.Location = New System.Drawing.Point(17, 103)
        Me.DateTimePickerfecha.Name = "DateTimePickerfecha"
        Me.DateTimePickerfecha.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePickerfecha.TabIndex = 359
        Me.DateTimePickerfecha.Visible = False
        '
        'ListBox1VPETTcz
        '
        Me.ListBox1VPETTcz.FormattingEnabled = True
        Me.ListBox1VPETTcz.Location = New System.Drawing.Point(510, 39)
        Me.ListBox1VPETTcz.Name = "ListBox1VPETTcz"
        Me.ListBox1VPETTcz.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETTcz.TabIndex = 358
        Me.ListBox1VPETTcz.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(507, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 357
        Me.Label4.Text = "Trabajador"
        '
        'TextBox1VPETTcz
        '
        Me.TextBox1VPETTcz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTcz.Location = New System.Drawing.Point(465, 20)
        Me.TextBox1VPETTcz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTcz.Name = "TextBox1VPETTcz"
        Me.TextBox1VPETTcz.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTcz.TabIndex = 355
        '
        'TextBox2VPETTcz
        '
        Me.TextBox2VPETTcz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTcz.Location = New System.Drawing.Point(510, 20)
        Me.TextBox2VPETTcz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTcz.Name = "TextBox2VPETTcz"
        Me.TextBox2VPETTcz.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETTcz.TabIndex = 356
        '
        'ComboBoxdelcz
        '
        Me.ComboBoxdelcz.FormattingEnabled = True
        Me.ComboBoxdelcz.Location = New System.Drawing.Point(17, 67)
        Me.ComboBoxdelcz.Name = "ComboBoxdelcz"
        Me.ComboBoxdelcz.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxdelcz.TabIndex = 349
        Me.ComboBoxdelcz.Text = "Madrid"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(399, 29)
        Me.Label1.TabIndex = 339
        Me.Label1.Text = "Ver dias cotizados por trabajador"
        '
        'DataGridViewdiastra
        '
        Me.DataGridViewdiastra.AllowUserToAddRows = False
        Me.DataGridViewdiastra.AllowUserToDeleteRows = False
        Me.DataGridViewdiastra.AllowUserToOrderColumns = True
        Me.DataGridViewdiastra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewdiastra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewdiastra.EnableHeadersVisualStyles = False
        Me.DataGridViewdiastra.Location = New System.Drawing.Point(13, 153)
        Me.DataGridViewdiastra.Name = "DataGridViewdiastra"
        Me.DataGridViewdiastra.ReadOnly = True
        Me.DataGridViewdiastra.RowHeadersWidth = 20
        Me.DataGridViewdiastra.Size = New System.Drawing.Size(1184, 462)
        Me.DataGridViewdiastra.TabIndex = 18
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2expy.Location = New System.Drawing.Point(489, 99)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox2expy.TabIndex = 344
        Me.PictureBox2expy.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(14, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 350
        Me.Label10.Text = "Delegación"
        '
        'Buttonbusdias
        '
        Me.Buttonbusdias.BackColor = System.Drawing.Color.Transparent
        Me.Buttonbusdias.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Buttonbusdias.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonbusdias.FlatAppearance.BorderSize = 0
        Me.Buttonbusdias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonbusdias.Location = New System.Drawing.Point(177, 98)
        Me.Buttonbusdias.Name = "Buttonbusdias"
        Me.Buttonbusdias.Size = New System.Drawing.Size(100, 35)
        Me.Buttonbusdias.TabIndex = 338
        Me.Buttonbusdias.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1197, 153)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(12, 462)
        Me.Panel4.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 615)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1196, 17)
        Me.Panel2.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 479)
        Me.Panel3.TabIndex = 16
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.CheckBoxCCC)
        Me.Panel1.Controls.Add(Me.LabelTabajador)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.DateTimePickerfecha)
        Me.Panel1.Controls.Add(Me.ListBox1VPETTcz)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1VPETTcz)
        Me.Panel1.Controls.Add(Me.TextBox2VPETTcz)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxdelcz)
        Me.Panel1.Controls.Add(Me.PictureBox2expy)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Buttonbusdias)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1209, 153)
        Me.Panel1.TabIndex = 14
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.CheckBoxhoy)
        Me.Panel5.Controls.Add(Me.CheckBoxactivo)
        Me.Panel5.Location = New System.Drawing.Point(721, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(181, 54)
        Me.Panel5.TabIndex = 363
        '
        'CheckBoxhoy
        '
        Me.CheckBoxhoy.AutoSize = True
        Me.CheckBoxhoy.Checked = True
        Me.CheckBoxhoy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxhoy.Location = New System.Drawing.Point(5, 25)
        Me.CheckBoxhoy.Name = "CheckBoxhoy"
        Me.CheckBoxhoy.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxhoy.TabIndex = 14
        Me.CheckBoxhoy.Text = "Hasta el dia de hoy"
        Me.CheckBoxhoy.UseVisualStyleBackColor = True
        '
        'CheckBoxactivo
        '
        Me.CheckBoxactivo.AutoSize = True
        Me.CheckBoxactivo.Location = New System.Drawing.Point(5, 8)
        Me.CheckBoxactivo.Name = "CheckBoxactivo"
        Me.CheckBoxactivo.Size = New System.Drawing.Size(170, 17)
        Me.CheckBoxactivo.TabIndex = 13
        Me.CheckBoxactivo.Text = "Hasta el fin del contrato activo"
        Me.CheckBoxactivo.UseVisualStyleBackColor = True
        '
        'LabelTabajador
        '
        Me.LabelTabajador.AutoSize = True
        Me.LabelTabajador.BackColor = System.Drawing.Color.Transparent
        Me.LabelTabajador.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTabajador.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelTabajador.Location = New System.Drawing.Point(546, 114)
        Me.LabelTabajador.Name = "LabelTabajador"
        Me.LabelTabajador.Size = New System.Drawing.Size(95, 20)
        Me.LabelTabajador.TabIndex = 364
        Me.LabelTabajador.Text = "Trabajador"
        '
        'CheckBoxCCC
        '
        Me.CheckBoxCCC.AutoSize = True
        Me.CheckBoxCCC.Location = New System.Drawing.Point(283, 108)
        Me.CheckBoxCCC.Name = "CheckBoxCCC"
        Me.CheckBoxCCC.Size = New System.Drawing.Size(114, 17)
        Me.CheckBoxCCC.TabIndex = 13
        Me.CheckBoxCCC.Text = "Agrupado por CCC"
        Me.CheckBoxCCC.UseVisualStyleBackColor = True
        '
        'diasCotizadosTra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1209, 632)
        Me.Controls.Add(Me.DataGridViewdiastra)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "diasCotizadosTra"
        Me.Text = "Dias Cotizados Trabajador"
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DateTimePickerfecha As DateTimePicker
    Friend WithEvents ListBox1VPETTcz As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1VPETTcz As TextBox
    Friend WithEvents TextBox2VPETTcz As TextBox
    Friend WithEvents ComboBoxdelcz As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridViewdiastra As DataGridView
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Buttonbusdias As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents CheckBoxhoy As CheckBox
    Friend WithEvents CheckBoxactivo As CheckBox
    Friend WithEvents LabelTabajador As Label
    Friend WithEvents CheckBoxCCC As CheckBox
End Class
