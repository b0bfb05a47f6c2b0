<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class controlComparacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(controlComparacion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETT = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETT = New System.Windows.Forms.ComboBox()
        Me.ListBox3VPETT = New System.Windows.Forms.ListBox()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox8VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETT = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.ComboBox5PETT = New System.Windows.Forms.ComboBox()
        Me.ComboBox7PETT = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridPETT1 = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridPETT1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 542)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(823, 46)
        Me.Panel1.TabIndex = 142
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(3, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(552, 29)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Control de comparación entre facturas y pagos"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2VPETT)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4VPETT)
        Me.Panel2.Controls.Add(Me.ListBox3VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBox8VPETT)
        Me.Panel2.Controls.Add(Me.TextBox11VPETT)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Controls.Add(Me.ComboBox5PETT)
        Me.Panel2.Controls.Add(Me.ComboBox7PETT)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(823, 115)
        Me.Panel2.TabIndex = 143
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(110, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 314
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2VPETT
        '
        Me.ComboBox2VPETT.FormattingEnabled = True
        Me.ComboBox2VPETT.Location = New System.Drawing.Point(113, 28)
        Me.ComboBox2VPETT.Name = "ComboBox2VPETT"
        Me.ComboBox2VPETT.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETT.TabIndex = 312
        Me.ComboBox2VPETT.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 313
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4VPETT
        '
        Me.ComboBox4VPETT.FormattingEnabled = True
        Me.ComboBox4VPETT.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "GALVONOR"})
        Me.ComboBox4VPETT.Location = New System.Drawing.Point(13, 28)
        Me.ComboBox4VPETT.Name = "ComboBox4VPETT"
        Me.ComboBox4VPETT.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETT.TabIndex = 311
        Me.ComboBox4VPETT.Text = "ETT"
        '
        'ListBox3VPETT
        '
        Me.ListBox3VPETT.FormattingEnabled = True
        Me.ListBox3VPETT.Location = New System.Drawing.Point(265, 49)
        Me.ListBox3VPETT.Name = "ListBox3VPETT"
        Me.ListBox3VPETT.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3VPETT.TabIndex = 310
        Me.ListBox3VPETT.Visible = False
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(498, 29)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETT.TabIndex = 308
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(495, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 309
        Me.Label5.Text = "Subcliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(262, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 306
        Me.Label2.Text = "Cliente"
        '
        'TextBox8VPETT
        '
        Me.TextBox8VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETT.Location = New System.Drawing.Point(266, 29)
        Me.TextBox8VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETT.Name = "TextBox8VPETT"
        Me.TextBox8VPETT.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETT.TabIndex = 305
        '
        'TextBox11VPETT
        '
        Me.TextBox11VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETT.Location = New System.Drawing.Point(227, 29)
        Me.TextBox11VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETT.Name = "TextBox11VPETT"
        Me.TextBox11VPETT.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETT.TabIndex = 304
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(263, 33)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 307
        Me.LabelCliente.Text = "Label5"
        '
        'ComboBox5PETT
        '
        Me.ComboBox5PETT.FormattingEnabled = True
        Me.ComboBox5PETT.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5PETT.Location = New System.Drawing.Point(126, 68)
        Me.ComboBox5PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5PETT.Name = "ComboBox5PETT"
        Me.ComboBox5PETT.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5PETT.TabIndex = 303
        Me.ComboBox5PETT.Text = "2021"
        '
        'ComboBox7PETT
        '
        Me.ComboBox7PETT.FormattingEnabled = True
        Me.ComboBox7PETT.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7PETT.Location = New System.Drawing.Point(13, 68)
        Me.ComboBox7PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7PETT.Name = "ComboBox7PETT"
        Me.ComboBox7PETT.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7PETT.TabIndex = 302
        Me.ComboBox7PETT.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(123, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 300
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(10, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 301
        Me.Label13.Text = "Mes"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(616, 56)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(129, 53)
        Me.PictureBox2.TabIndex = 48
        Me.PictureBox2.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(836, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 588)
        Me.Panel5.TabIndex = 145
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 588)
        Me.Panel3.TabIndex = 144
        '
        'DataGridPETT1
        '
        Me.DataGridPETT1.AllowUserToAddRows = False
        Me.DataGridPETT1.AllowUserToDeleteRows = False
        Me.DataGridPETT1.AllowUserToOrderColumns = True
        Me.DataGridPETT1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridPETT1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridPETT1.EnableHeadersVisualStyles = False
        Me.DataGridPETT1.Location = New System.Drawing.Point(13, 115)
        Me.DataGridPETT1.Name = "DataGridPETT1"
        Me.DataGridPETT1.RowHeadersWidth = 20
        Me.DataGridPETT1.Size = New System.Drawing.Size(823, 427)
        Me.DataGridPETT1.TabIndex = 147
        '
        'controlComparacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 588)
        Me.Controls.Add(Me.DataGridPETT1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "controlComparacion"
        Me.Text = "control Comparacion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridPETT1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ComboBox5PETT As ComboBox
    Friend WithEvents ComboBox7PETT As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridPETT1 As DataGridView
    Friend WithEvents ComboBox3VPETT As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox8VPETT As TextBox
    Friend WithEvents TextBox11VPETT As TextBox
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3VPETT As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox2VPETT As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4VPETT As ComboBox
End Class
