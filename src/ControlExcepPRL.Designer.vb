<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlExcepPRL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlExcepPRL))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button1u = New System.Windows.Forms.Button()
        Me.ListBoxexnomtra = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxexttitra = New System.Windows.Forms.TextBox()
        Me.TextBoxexnomtra = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxemprat = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewexprl = New System.Windows.Forms.DataGridView()
        Me.TextBoxCausaEX = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridViewexprl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Button1u)
        Me.Panel1.Controls.Add(Me.ListBoxexnomtra)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBoxexttitra)
        Me.Panel1.Controls.Add(Me.TextBoxexnomtra)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBoxemprat)
        Me.Panel1.Controls.Add(Me.TextBoxCausaEX)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(671, 140)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(12, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(305, 25)
        Me.Label1.TabIndex = 369
        Me.Label1.Text = "Trabajadores exentos de PRL"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(559, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(112, 140)
        Me.Panel5.TabIndex = 368
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(3, 99)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 367
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button1u
        '
        Me.Button1u.BackColor = System.Drawing.Color.Transparent
        Me.Button1u.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Button1u.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1u.FlatAppearance.BorderSize = 0
        Me.Button1u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1u.Location = New System.Drawing.Point(370, 45)
        Me.Button1u.Name = "Button1u"
        Me.Button1u.Size = New System.Drawing.Size(100, 35)
        Me.Button1u.TabIndex = 366
        Me.Button1u.UseVisualStyleBackColor = False
        '
        'ListBoxexnomtra
        '
        Me.ListBoxexnomtra.FormattingEnabled = True
        Me.ListBoxexnomtra.Location = New System.Drawing.Point(159, 65)
        Me.ListBoxexnomtra.Name = "ListBoxexnomtra"
        Me.ListBoxexnomtra.Size = New System.Drawing.Size(205, 69)
        Me.ListBoxexnomtra.TabIndex = 365
        Me.ListBoxexnomtra.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(156, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 364
        Me.Label4.Text = "Trabajador"
        '
        'TextBoxexttitra
        '
        Me.TextBoxexttitra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxexttitra.Location = New System.Drawing.Point(114, 46)
        Me.TextBoxexttitra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxexttitra.Name = "TextBoxexttitra"
        Me.TextBoxexttitra.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxexttitra.TabIndex = 362
        '
        'TextBoxexnomtra
        '
        Me.TextBoxexnomtra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxexnomtra.Location = New System.Drawing.Point(159, 46)
        Me.TextBoxexnomtra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxexnomtra.Name = "TextBoxexnomtra"
        Me.TextBoxexnomtra.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxexnomtra.TabIndex = 363
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 255
        Me.Label17.Text = "Empresa"
        '
        'ComboBoxemprat
        '
        Me.ComboBoxemprat.FormattingEnabled = True
        Me.ComboBoxemprat.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBoxemprat.Location = New System.Drawing.Point(13, 45)
        Me.ComboBoxemprat.Name = "ComboBoxemprat"
        Me.ComboBoxemprat.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxemprat.TabIndex = 254
        Me.ComboBoxemprat.Text = "ETT"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 140)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 462)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(661, 140)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 462)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(10, 592)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(651, 10)
        Me.Panel4.TabIndex = 3
        '
        'DataGridViewexprl
        '
        Me.DataGridViewexprl.AllowUserToAddRows = False
        Me.DataGridViewexprl.AllowUserToDeleteRows = False
        Me.DataGridViewexprl.AllowUserToOrderColumns = True
        Me.DataGridViewexprl.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewexprl.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewexprl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewexprl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewexprl.EnableHeadersVisualStyles = False
        Me.DataGridViewexprl.Location = New System.Drawing.Point(10, 140)
        Me.DataGridViewexprl.Name = "DataGridViewexprl"
        Me.DataGridViewexprl.RowHeadersWidth = 25
        Me.DataGridViewexprl.Size = New System.Drawing.Size(651, 452)
        Me.DataGridViewexprl.TabIndex = 290
        '
        'TextBoxCausaEX
        '
        Me.TextBoxCausaEX.Location = New System.Drawing.Point(15, 84)
        Me.TextBoxCausaEX.Multiline = True
        Me.TextBoxCausaEX.Name = "TextBoxCausaEX"
        Me.TextBoxCausaEX.Size = New System.Drawing.Size(349, 35)
        Me.TextBoxCausaEX.TabIndex = 370
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(14, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 371
        Me.Label2.Text = "Causa"
        '
        'ControlExcepPRL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(671, 602)
        Me.Controls.Add(Me.DataGridViewexprl)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlExcepPRL"
        Me.Text = "ControlExcepPRL"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.DataGridViewexprl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxemprat As ComboBox
    Friend WithEvents ListBoxexnomtra As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxexttitra As TextBox
    Friend WithEvents TextBoxexnomtra As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button1u As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents DataGridViewexprl As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxCausaEX As TextBox
End Class
