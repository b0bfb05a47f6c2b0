<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiasTrabajados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiasTrabajados))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxtrad = New System.Windows.Forms.TextBox()
        Me.TextBoxttid = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Buttonbusdias = New System.Windows.Forms.Button()
        Me.DateTimePicker2VPETTd = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1VPETTd = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewdiastra = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Buttonbusdias)
        Me.Panel1.Controls.Add(Me.DateTimePicker2VPETTd)
        Me.Panel1.Controls.Add(Me.DateTimePicker1VPETTd)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(643, 110)
        Me.Panel1.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.TextBoxtrad)
        Me.Panel7.Controls.Add(Me.TextBoxttid)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(97, 63)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(293, 44)
        Me.Panel7.TabIndex = 341
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(209, 15)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxtrad
        '
        Me.TextBoxtrad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtrad.Location = New System.Drawing.Point(73, 17)
        Me.TextBoxtrad.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtrad.Name = "TextBoxtrad"
        Me.TextBoxtrad.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxtrad.TabIndex = 322
        '
        'TextBoxttid
        '
        Me.TextBoxttid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxttid.Location = New System.Drawing.Point(8, 17)
        Me.TextBoxttid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxttid.Name = "TextBoxttid"
        Me.TextBoxttid.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxttid.TabIndex = 321
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(70, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "SYDANIA"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(206, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 29)
        Me.Label1.TabIndex = 339
        Me.Label1.Text = "Ver dias trabajados"
        '
        'Buttonbusdias
        '
        Me.Buttonbusdias.BackColor = System.Drawing.Color.Transparent
        Me.Buttonbusdias.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Buttonbusdias.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonbusdias.FlatAppearance.BorderSize = 0
        Me.Buttonbusdias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonbusdias.Location = New System.Drawing.Point(524, 26)
        Me.Buttonbusdias.Name = "Buttonbusdias"
        Me.Buttonbusdias.Size = New System.Drawing.Size(100, 35)
        Me.Buttonbusdias.TabIndex = 338
        Me.Buttonbusdias.UseVisualStyleBackColor = False
        '
        'DateTimePicker2VPETTd
        '
        Me.DateTimePicker2VPETTd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTd.Location = New System.Drawing.Point(106, 26)
        Me.DateTimePicker2VPETTd.Name = "DateTimePicker2VPETTd"
        Me.DateTimePicker2VPETTd.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTd.TabIndex = 330
        '
        'DateTimePicker1VPETTd
        '
        Me.DateTimePicker1VPETTd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTd.Location = New System.Drawing.Point(18, 26)
        Me.DateTimePicker1VPETTd.Name = "DateTimePicker1VPETTd"
        Me.DateTimePicker1VPETTd.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTd.TabIndex = 329
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 331
        Me.Label6.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 333
        Me.Label13.Text = "Fecha"
        Me.Label13.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(103, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 332
        Me.Label9.Text = "Hasta"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 559)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(643, 17)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 449)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(631, 110)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(12, 449)
        Me.Panel4.TabIndex = 3
        '
        'DataGridViewdiastra
        '
        Me.DataGridViewdiastra.AllowUserToAddRows = False
        Me.DataGridViewdiastra.AllowUserToDeleteRows = False
        Me.DataGridViewdiastra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewdiastra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewdiastra.Location = New System.Drawing.Point(13, 110)
        Me.DataGridViewdiastra.Name = "DataGridViewdiastra"
        Me.DataGridViewdiastra.ReadOnly = True
        Me.DataGridViewdiastra.Size = New System.Drawing.Size(618, 449)
        Me.DataGridViewdiastra.TabIndex = 4
        '
        'DiasTrabajados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 576)
        Me.Controls.Add(Me.DataGridViewdiastra)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DiasTrabajados"
        Me.Text = "Dias Trabajados"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridViewdiastra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridViewdiastra As DataGridView
    Friend WithEvents DateTimePicker2VPETTd As DateTimePicker
    Friend WithEvents DateTimePicker1VPETTd As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Buttonbusdias As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxtrad As TextBox
    Friend WithEvents TextBoxttid As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
End Class
