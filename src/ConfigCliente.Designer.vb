<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigCliente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigCliente))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox3NPI = New System.Windows.Forms.ListBox()
        Me.TextBox11NPI = New System.Windows.Forms.TextBox()
        Me.TextBox8NPI = New System.Windows.Forms.TextBox()
        Me.ButBuscCF = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxcentcu = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4empcu = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ListBox3NPI)
        Me.Panel1.Controls.Add(Me.TextBox11NPI)
        Me.Panel1.Controls.Add(Me.TextBox8NPI)
        Me.Panel1.Controls.Add(Me.ButBuscCF)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxcentcu)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBox4empcu)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1075, 194)
        Me.Panel1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(17, 143)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 419
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(275, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 418
        Me.Label3.Text = "Cliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(229, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 417
        Me.Label2.Text = "Codigo"
        '
        'ListBox3NPI
        '
        Me.ListBox3NPI.FormattingEnabled = True
        Me.ListBox3NPI.Location = New System.Drawing.Point(275, 96)
        Me.ListBox3NPI.Name = "ListBox3NPI"
        Me.ListBox3NPI.Size = New System.Drawing.Size(290, 82)
        Me.ListBox3NPI.TabIndex = 414
        Me.ListBox3NPI.Visible = False
        '
        'TextBox11NPI
        '
        Me.TextBox11NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11NPI.Location = New System.Drawing.Point(232, 75)
        Me.TextBox11NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11NPI.Name = "TextBox11NPI"
        Me.TextBox11NPI.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11NPI.TabIndex = 415
        Me.TextBox11NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8NPI
        '
        Me.TextBox8NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8NPI.Location = New System.Drawing.Point(275, 75)
        Me.TextBox8NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8NPI.Name = "TextBox8NPI"
        Me.TextBox8NPI.Size = New System.Drawing.Size(290, 22)
        Me.TextBox8NPI.TabIndex = 416
        '
        'ButBuscCF
        '
        Me.ButBuscCF.BackColor = System.Drawing.Color.Transparent
        Me.ButBuscCF.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.ButBuscCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButBuscCF.FlatAppearance.BorderSize = 0
        Me.ButBuscCF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButBuscCF.Location = New System.Drawing.Point(583, 69)
        Me.ButBuscCF.Name = "ButBuscCF"
        Me.ButBuscCF.Size = New System.Drawing.Size(100, 35)
        Me.ButBuscCF.TabIndex = 413
        Me.ButBuscCF.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(116, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 404
        Me.Label10.Text = "Delegación"
        '
        'ComboBoxcentcu
        '
        Me.ComboBoxcentcu.FormattingEnabled = True
        Me.ComboBoxcentcu.Items.AddRange(New Object() {"Madrid", "Sevilla", "Malaga", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBoxcentcu.Location = New System.Drawing.Point(119, 77)
        Me.ComboBoxcentcu.Name = "ComboBoxcentcu"
        Me.ComboBoxcentcu.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentcu.TabIndex = 403
        Me.ComboBoxcentcu.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(14, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 402
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4empcu
        '
        Me.ComboBox4empcu.FormattingEnabled = True
        Me.ComboBox4empcu.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox4empcu.Location = New System.Drawing.Point(17, 77)
        Me.ComboBox4empcu.Name = "ComboBox4empcu"
        Me.ComboBox4empcu.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4empcu.TabIndex = 401
        Me.ComboBox4empcu.Text = "ETT"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(463, 29)
        Me.Label6.TabIndex = 121
        Me.Label6.Text = "Configuración clientes coordinador 2.0"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 194)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 435)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1065, 194)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 435)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(10, 619)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1055, 10)
        Me.Panel4.TabIndex = 3
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.Location = New System.Drawing.Point(10, 194)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1055, 425)
        Me.DataGridView1.TabIndex = 4
        '
        'ConfigCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1075, 629)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ConfigCliente"
        Me.Text = "Configurar Cliente"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBoxcentcu As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4empcu As ComboBox
    Friend WithEvents ButBuscCF As Button
    Friend WithEvents ListBox3NPI As ListBox
    Friend WithEvents TextBox11NPI As TextBox
    Friend WithEvents TextBox8NPI As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Button1 As Button
End Class
