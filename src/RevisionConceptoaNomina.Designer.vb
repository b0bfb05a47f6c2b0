<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RevisionConceptoaNomina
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RevisionConceptoaNomina))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Labelantcantu = New System.Windows.Forms.Label()
        Me.Button1u = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxconcp = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox5anor = New System.Windows.Forms.ComboBox()
        Me.ComboBox7mesr = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxclir = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxantur = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewanticiposu = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewanticiposu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1152, 74)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 537)
        Me.Panel5.TabIndex = 281
        '
        'Labelantcantu
        '
        Me.Labelantcantu.AutoSize = True
        Me.Labelantcantu.BackColor = System.Drawing.Color.Transparent
        Me.Labelantcantu.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelantcantu.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelantcantu.Location = New System.Drawing.Point(1032, 44)
        Me.Labelantcantu.Name = "Labelantcantu"
        Me.Labelantcantu.Size = New System.Drawing.Size(19, 19)
        Me.Labelantcantu.TabIndex = 123
        Me.Labelantcantu.Text = "0"
        '
        'Button1u
        '
        Me.Button1u.BackColor = System.Drawing.Color.Transparent
        Me.Button1u.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1u.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1u.FlatAppearance.BorderSize = 0
        Me.Button1u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1u.Location = New System.Drawing.Point(625, 17)
        Me.Button1u.Name = "Button1u"
        Me.Button1u.Size = New System.Drawing.Size(100, 35)
        Me.Button1u.TabIndex = 84
        Me.Button1u.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Empresa"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 74)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 537)
        Me.Panel3.TabIndex = 280
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBoxconcp)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBox5anor)
        Me.Panel2.Controls.Add(Me.ComboBox7mesr)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TextBoxclir)
        Me.Panel2.Controls.Add(Me.Labelantcantu)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1u)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBoxantur)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1165, 74)
        Me.Panel2.TabIndex = 279
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(367, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 13)
        Me.Label3.TabIndex = 326
        Me.Label3.Text = "Conceptos (separados por comas)"
        '
        'TextBoxconcp
        '
        Me.TextBoxconcp.Location = New System.Drawing.Point(370, 22)
        Me.TextBoxconcp.Name = "TextBoxconcp"
        Me.TextBoxconcp.Size = New System.Drawing.Size(208, 20)
        Me.TextBoxconcp.TabIndex = 325
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(295, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 324
        Me.Label2.Text = "Cliente"
        '
        'ComboBox5anor
        '
        Me.ComboBox5anor.FormattingEnabled = True
        Me.ComboBox5anor.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5anor.Location = New System.Drawing.Point(230, 22)
        Me.ComboBox5anor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5anor.Name = "ComboBox5anor"
        Me.ComboBox5anor.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5anor.TabIndex = 323
        Me.ComboBox5anor.Text = "2023"
        '
        'ComboBox7mesr
        '
        Me.ComboBox7mesr.FormattingEnabled = True
        Me.ComboBox7mesr.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7mesr.Location = New System.Drawing.Point(117, 22)
        Me.ComboBox7mesr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7mesr.Name = "ComboBox7mesr"
        Me.ComboBox7mesr.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7mesr.TabIndex = 322
        Me.ComboBox7mesr.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(227, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 320
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(114, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 321
        Me.Label13.Text = "Mes"
        '
        'TextBoxclir
        '
        Me.TextBoxclir.Location = New System.Drawing.Point(298, 23)
        Me.TextBoxclir.Name = "TextBoxclir"
        Me.TextBoxclir.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxclir.TabIndex = 319
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(782, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(329, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Revisión conceptos nómina"
        '
        'ComboBoxantur
        '
        Me.ComboBoxantur.FormattingEnabled = True
        Me.ComboBoxantur.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBoxantur.Location = New System.Drawing.Point(13, 22)
        Me.ComboBoxantur.Name = "ComboBoxantur"
        Me.ComboBoxantur.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxantur.TabIndex = 251
        Me.ComboBoxantur.Text = "ETT"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 611)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1165, 35)
        Me.Panel1.TabIndex = 282
        '
        'DataGridViewanticiposu
        '
        Me.DataGridViewanticiposu.AllowUserToAddRows = False
        Me.DataGridViewanticiposu.AllowUserToDeleteRows = False
        Me.DataGridViewanticiposu.AllowUserToOrderColumns = True
        Me.DataGridViewanticiposu.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewanticiposu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewanticiposu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewanticiposu.EnableHeadersVisualStyles = False
        Me.DataGridViewanticiposu.Location = New System.Drawing.Point(13, 74)
        Me.DataGridViewanticiposu.Name = "DataGridViewanticiposu"
        Me.DataGridViewanticiposu.RowHeadersWidth = 25
        Me.DataGridViewanticiposu.Size = New System.Drawing.Size(1139, 537)
        Me.DataGridViewanticiposu.TabIndex = 284
        '
        'RevisionConceptoaNomina
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1165, 646)
        Me.Controls.Add(Me.DataGridViewanticiposu)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RevisionConceptoaNomina"
        Me.Text = "Revision Conceptoa Nomina"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridViewanticiposu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel5 As Panel
    Friend WithEvents Labelantcantu As Label
    Friend WithEvents Button1u As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBoxclir As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxantur As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxconcp As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox5anor As ComboBox
    Friend WithEvents ComboBox7mesr As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents DataGridViewanticiposu As DataGridView
End Class
