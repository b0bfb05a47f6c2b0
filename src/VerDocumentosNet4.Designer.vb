<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerDocumentosNet4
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
        Me.DataGridView1vll4 = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox6brll4 = New System.Windows.Forms.TextBox()
        Me.TextBox4brll4 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox7brll = New System.Windows.Forms.TextBox()
        Me.Label3tfd = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox1NPI = New System.Windows.Forms.ListBox()
        Me.PictureBox2NPI4 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIll = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1NPIll4 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox7NPI = New System.Windows.Forms.TextBox()
        Me.TextBox1lla4 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker24 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker14 = New System.Windows.Forms.DateTimePicker()
        CType(Me.DataGridView1vll4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2NPI4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1vll4
        '
        Me.DataGridView1vll4.AllowUserToAddRows = False
        Me.DataGridView1vll4.AllowUserToDeleteRows = False
        Me.DataGridView1vll4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1vll4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1vll4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1vll4.EnableHeadersVisualStyles = False
        Me.DataGridView1vll4.Location = New System.Drawing.Point(14, 140)
        Me.DataGridView1vll4.Name = "DataGridView1vll4"
        Me.DataGridView1vll4.ReadOnly = True
        Me.DataGridView1vll4.RowHeadersWidth = 25
        Me.DataGridView1vll4.Size = New System.Drawing.Size(1152, 509)
        Me.DataGridView1vll4.TabIndex = 8
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel8.Controls.Add(Me.Button2)
        Me.Panel8.Controls.Add(Me.TextBox6brll4)
        Me.Panel8.Controls.Add(Me.TextBox4brll4)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.Label21)
        Me.Panel8.Controls.Add(Me.TextBox7brll)
        Me.Panel8.Location = New System.Drawing.Point(14, 90)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1158, 50)
        Me.Panel8.TabIndex = 333
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1080, 21)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox6brll4
        '
        Me.TextBox6brll4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6brll4.Location = New System.Drawing.Point(321, 23)
        Me.TextBox6brll4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6brll4.Name = "TextBox6brll4"
        Me.TextBox6brll4.Size = New System.Drawing.Size(135, 20)
        Me.TextBox6brll4.TabIndex = 322
        '
        'TextBox4brll4
        '
        Me.TextBox4brll4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4brll4.Location = New System.Drawing.Point(172, 24)
        Me.TextBox4brll4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4brll4.Name = "TextBox4brll4"
        Me.TextBox4brll4.Size = New System.Drawing.Size(91, 20)
        Me.TextBox4brll4.TabIndex = 320
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(930, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.TabIndex = 328
        Me.Label15.Text = "Estado"
        Me.Label15.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(319, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 326
        Me.Label5.Text = "Trabajador"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(169, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 13)
        Me.Label21.TabIndex = 324
        Me.Label21.Text = "Tipo documento"
        '
        'TextBox7brll
        '
        Me.TextBox7brll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7brll.Location = New System.Drawing.Point(933, 24)
        Me.TextBox7brll.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7brll.Name = "TextBox7brll"
        Me.TextBox7brll.Size = New System.Drawing.Size(42, 20)
        Me.TextBox7brll.TabIndex = 327
        Me.TextBox7brll.Visible = False
        '
        'Label3tfd
        '
        Me.Label3tfd.AutoSize = True
        Me.Label3tfd.BackColor = System.Drawing.Color.Transparent
        Me.Label3tfd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3tfd.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3tfd.Location = New System.Drawing.Point(1100, 6)
        Me.Label3tfd.Name = "Label3tfd"
        Me.Label3tfd.Size = New System.Drawing.Size(21, 24)
        Me.Label3tfd.TabIndex = 121
        Me.Label3tfd.Text = "0"
        Me.Label3tfd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1166, 140)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(14, 509)
        Me.Panel4.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label3tfd)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(14, 649)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1166, 33)
        Me.Panel3.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 140)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(14, 542)
        Me.Panel2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(135, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 15)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Fecha llamamiento"
        '
        'ListBox1NPI
        '
        Me.ListBox1NPI.FormattingEnabled = True
        Me.ListBox1NPI.Location = New System.Drawing.Point(926, 40)
        Me.ListBox1NPI.Name = "ListBox1NPI"
        Me.ListBox1NPI.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1NPI.TabIndex = 214
        Me.ListBox1NPI.Visible = False
        '
        'PictureBox2NPI4
        '
        Me.PictureBox2NPI4.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2NPI4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI4.Location = New System.Drawing.Point(753, 12)
        Me.PictureBox2NPI4.Name = "PictureBox2NPI4"
        Me.PictureBox2NPI4.Size = New System.Drawing.Size(116, 45)
        Me.PictureBox2NPI4.TabIndex = 214
        Me.PictureBox2NPI4.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(597, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 213
        Me.Label4.Text = "Delegación"
        Me.Label4.Visible = False
        '
        'ComboBox2NPIll
        '
        Me.ComboBox2NPIll.FormattingEnabled = True
        Me.ComboBox2NPIll.Items.AddRange(New Object() {"Madrid", "Sevilla", "Malaga", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBox2NPIll.Location = New System.Drawing.Point(603, 36)
        Me.ComboBox2NPIll.Name = "ComboBox2NPIll"
        Me.ComboBox2NPIll.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox2NPIll.TabIndex = 211
        Me.ComboBox2NPIll.Text = "Madrid"
        Me.ComboBox2NPIll.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ListBox1NPI)
        Me.Panel1.Controls.Add(Me.PictureBox2NPI4)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ComboBox2NPIll)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBox1NPIll4)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TextBox7NPI)
        Me.Panel1.Controls.Add(Me.TextBox1lla4)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.DateTimePicker24)
        Me.Panel1.Controls.Add(Me.DateTimePicker14)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1180, 140)
        Me.Panel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 212
        Me.Label1.Text = "Empresa"
        '
        'ComboBox1NPIll4
        '
        Me.ComboBox1NPIll4.FormattingEnabled = True
        Me.ComboBox1NPIll4.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR", "HORECA"})
        Me.ComboBox1NPIll4.Location = New System.Drawing.Point(13, 40)
        Me.ComboBox1NPIll4.Name = "ComboBox1NPIll4"
        Me.ComboBox1NPIll4.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox1NPIll4.TabIndex = 210
        Me.ComboBox1NPIll4.Text = "ETT"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(344, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 13)
        Me.Label19.TabIndex = 208
        Me.Label19.Text = "Nº Trabajador"
        '
        'TextBox7NPI
        '
        Me.TextBox7NPI.Enabled = False
        Me.TextBox7NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7NPI.Location = New System.Drawing.Point(926, 13)
        Me.TextBox7NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7NPI.Name = "TextBox7NPI"
        Me.TextBox7NPI.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7NPI.TabIndex = 207
        '
        'TextBox1lla4
        '
        Me.TextBox1lla4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1lla4.Location = New System.Drawing.Point(423, 41)
        Me.TextBox1lla4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1lla4.Name = "TextBox1lla4"
        Me.TextBox1lla4.Size = New System.Drawing.Size(47, 20)
        Me.TextBox1lla4.TabIndex = 206
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(231, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 127
        Me.Label18.Text = "Fin"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(136, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "Inicio"
        '
        'DateTimePicker24
        '
        Me.DateTimePicker24.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker24.Location = New System.Drawing.Point(230, 42)
        Me.DateTimePicker24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker24.Name = "DateTimePicker24"
        Me.DateTimePicker24.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker24.TabIndex = 125
        '
        'DateTimePicker14
        '
        Me.DateTimePicker14.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker14.Location = New System.Drawing.Point(135, 42)
        Me.DateTimePicker14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker14.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker14.Name = "DateTimePicker14"
        Me.DateTimePicker14.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker14.TabIndex = 124
        '
        'VerDocumentosNet4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 682)
        Me.Controls.Add(Me.DataGridView1vll4)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "VerDocumentosNet4"
        Me.Text = "VerDocumentosNet4"
        CType(Me.DataGridView1vll4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2NPI4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1vll4 As DataGridView
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox6brll4 As TextBox
    Friend WithEvents TextBox4brll4 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox7brll As TextBox
    Friend WithEvents Label3tfd As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents ListBox1NPI As ListBox
    Friend WithEvents PictureBox2NPI4 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2NPIll As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1NPIll4 As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBox7NPI As TextBox
    Friend WithEvents TextBox1lla4 As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents DateTimePicker24 As DateTimePicker
    Friend WithEvents DateTimePicker14 As DateTimePicker
End Class
