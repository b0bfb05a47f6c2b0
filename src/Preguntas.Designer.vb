<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class preguntas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(preguntas))
        Me.Panelemb1 = New System.Windows.Forms.Panel()
        Me.CheckBoxpre53 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre52 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre51 = New System.Windows.Forms.CheckBox()
        Me.Labelpreg5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxpre43 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre42 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre41 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre33 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre32 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre31 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre23 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre22 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre21 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre13 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre12 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpre11 = New System.Windows.Forms.CheckBox()
        Me.Labelpreg4 = New System.Windows.Forms.Label()
        Me.Labelpreg2 = New System.Windows.Forms.Label()
        Me.Labelpreg3 = New System.Windows.Forms.Label()
        Me.Labelpreg1 = New System.Windows.Forms.Label()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panelemb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panelemb1
        '
        Me.Panelemb1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre53)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre52)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre51)
        Me.Panelemb1.Controls.Add(Me.Labelpreg5)
        Me.Panelemb1.Controls.Add(Me.Label6)
        Me.Panelemb1.Controls.Add(Me.Label5)
        Me.Panelemb1.Controls.Add(Me.Label4)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre43)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre42)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre41)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre33)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre32)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre31)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre23)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre22)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre21)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre13)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre12)
        Me.Panelemb1.Controls.Add(Me.CheckBoxpre11)
        Me.Panelemb1.Controls.Add(Me.Labelpreg4)
        Me.Panelemb1.Controls.Add(Me.Labelpreg2)
        Me.Panelemb1.Controls.Add(Me.Labelpreg3)
        Me.Panelemb1.Controls.Add(Me.Labelpreg1)
        Me.Panelemb1.Controls.Add(Me.Buttonagact)
        Me.Panelemb1.Controls.Add(Me.Label25)
        Me.Panelemb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panelemb1.Location = New System.Drawing.Point(0, 0)
        Me.Panelemb1.Name = "Panelemb1"
        Me.Panelemb1.Size = New System.Drawing.Size(848, 266)
        Me.Panelemb1.TabIndex = 3
        '
        'CheckBoxpre53
        '
        Me.CheckBoxpre53.AutoSize = True
        Me.CheckBoxpre53.Location = New System.Drawing.Point(781, 231)
        Me.CheckBoxpre53.Name = "CheckBoxpre53"
        Me.CheckBoxpre53.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre53.TabIndex = 327
        Me.CheckBoxpre53.UseVisualStyleBackColor = True
        '
        'CheckBoxpre52
        '
        Me.CheckBoxpre52.AutoSize = True
        Me.CheckBoxpre52.Location = New System.Drawing.Point(712, 231)
        Me.CheckBoxpre52.Name = "CheckBoxpre52"
        Me.CheckBoxpre52.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre52.TabIndex = 326
        Me.CheckBoxpre52.UseVisualStyleBackColor = True
        '
        'CheckBoxpre51
        '
        Me.CheckBoxpre51.AutoSize = True
        Me.CheckBoxpre51.Location = New System.Drawing.Point(663, 231)
        Me.CheckBoxpre51.Name = "CheckBoxpre51"
        Me.CheckBoxpre51.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre51.TabIndex = 325
        Me.CheckBoxpre51.UseVisualStyleBackColor = True
        '
        'Labelpreg5
        '
        Me.Labelpreg5.AutoSize = True
        Me.Labelpreg5.BackColor = System.Drawing.Color.Transparent
        Me.Labelpreg5.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpreg5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelpreg5.Location = New System.Drawing.Point(46, 227)
        Me.Labelpreg5.Name = "Labelpreg5"
        Me.Labelpreg5.Size = New System.Drawing.Size(294, 19)
        Me.Labelpreg5.TabIndex = 324
        Me.Labelpreg5.Text = "Responde a las siguientes preguntas"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(764, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 16)
        Me.Label6.TabIndex = 323
        Me.Label6.Text = "A veces"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(708, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 16)
        Me.Label5.TabIndex = 322
        Me.Label5.Text = "No"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(659, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 16)
        Me.Label4.TabIndex = 321
        Me.Label4.Text = "Si"
        '
        'CheckBoxpre43
        '
        Me.CheckBoxpre43.AutoSize = True
        Me.CheckBoxpre43.Location = New System.Drawing.Point(781, 199)
        Me.CheckBoxpre43.Name = "CheckBoxpre43"
        Me.CheckBoxpre43.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre43.TabIndex = 320
        Me.CheckBoxpre43.UseVisualStyleBackColor = True
        '
        'CheckBoxpre42
        '
        Me.CheckBoxpre42.AutoSize = True
        Me.CheckBoxpre42.Location = New System.Drawing.Point(712, 199)
        Me.CheckBoxpre42.Name = "CheckBoxpre42"
        Me.CheckBoxpre42.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre42.TabIndex = 319
        Me.CheckBoxpre42.UseVisualStyleBackColor = True
        '
        'CheckBoxpre41
        '
        Me.CheckBoxpre41.AutoSize = True
        Me.CheckBoxpre41.Location = New System.Drawing.Point(663, 199)
        Me.CheckBoxpre41.Name = "CheckBoxpre41"
        Me.CheckBoxpre41.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre41.TabIndex = 318
        Me.CheckBoxpre41.UseVisualStyleBackColor = True
        '
        'CheckBoxpre33
        '
        Me.CheckBoxpre33.AutoSize = True
        Me.CheckBoxpre33.Location = New System.Drawing.Point(781, 167)
        Me.CheckBoxpre33.Name = "CheckBoxpre33"
        Me.CheckBoxpre33.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre33.TabIndex = 317
        Me.CheckBoxpre33.UseVisualStyleBackColor = True
        '
        'CheckBoxpre32
        '
        Me.CheckBoxpre32.AutoSize = True
        Me.CheckBoxpre32.Location = New System.Drawing.Point(712, 167)
        Me.CheckBoxpre32.Name = "CheckBoxpre32"
        Me.CheckBoxpre32.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre32.TabIndex = 316
        Me.CheckBoxpre32.UseVisualStyleBackColor = True
        '
        'CheckBoxpre31
        '
        Me.CheckBoxpre31.AutoSize = True
        Me.CheckBoxpre31.Location = New System.Drawing.Point(663, 167)
        Me.CheckBoxpre31.Name = "CheckBoxpre31"
        Me.CheckBoxpre31.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre31.TabIndex = 315
        Me.CheckBoxpre31.UseVisualStyleBackColor = True
        '
        'CheckBoxpre23
        '
        Me.CheckBoxpre23.AutoSize = True
        Me.CheckBoxpre23.Location = New System.Drawing.Point(781, 135)
        Me.CheckBoxpre23.Name = "CheckBoxpre23"
        Me.CheckBoxpre23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre23.TabIndex = 314
        Me.CheckBoxpre23.UseVisualStyleBackColor = True
        '
        'CheckBoxpre22
        '
        Me.CheckBoxpre22.AutoSize = True
        Me.CheckBoxpre22.Location = New System.Drawing.Point(712, 135)
        Me.CheckBoxpre22.Name = "CheckBoxpre22"
        Me.CheckBoxpre22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre22.TabIndex = 313
        Me.CheckBoxpre22.UseVisualStyleBackColor = True
        '
        'CheckBoxpre21
        '
        Me.CheckBoxpre21.AutoSize = True
        Me.CheckBoxpre21.Location = New System.Drawing.Point(663, 135)
        Me.CheckBoxpre21.Name = "CheckBoxpre21"
        Me.CheckBoxpre21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre21.TabIndex = 312
        Me.CheckBoxpre21.UseVisualStyleBackColor = True
        '
        'CheckBoxpre13
        '
        Me.CheckBoxpre13.AutoSize = True
        Me.CheckBoxpre13.Location = New System.Drawing.Point(781, 103)
        Me.CheckBoxpre13.Name = "CheckBoxpre13"
        Me.CheckBoxpre13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre13.TabIndex = 311
        Me.CheckBoxpre13.UseVisualStyleBackColor = True
        '
        'CheckBoxpre12
        '
        Me.CheckBoxpre12.AutoSize = True
        Me.CheckBoxpre12.Location = New System.Drawing.Point(712, 103)
        Me.CheckBoxpre12.Name = "CheckBoxpre12"
        Me.CheckBoxpre12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre12.TabIndex = 310
        Me.CheckBoxpre12.UseVisualStyleBackColor = True
        '
        'CheckBoxpre11
        '
        Me.CheckBoxpre11.AutoSize = True
        Me.CheckBoxpre11.Location = New System.Drawing.Point(663, 103)
        Me.CheckBoxpre11.Name = "CheckBoxpre11"
        Me.CheckBoxpre11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxpre11.TabIndex = 309
        Me.CheckBoxpre11.UseVisualStyleBackColor = True
        '
        'Labelpreg4
        '
        Me.Labelpreg4.AutoSize = True
        Me.Labelpreg4.BackColor = System.Drawing.Color.Transparent
        Me.Labelpreg4.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpreg4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelpreg4.Location = New System.Drawing.Point(46, 195)
        Me.Labelpreg4.Name = "Labelpreg4"
        Me.Labelpreg4.Size = New System.Drawing.Size(294, 19)
        Me.Labelpreg4.TabIndex = 308
        Me.Labelpreg4.Text = "Responde a las siguientes preguntas"
        '
        'Labelpreg2
        '
        Me.Labelpreg2.AutoSize = True
        Me.Labelpreg2.BackColor = System.Drawing.Color.Transparent
        Me.Labelpreg2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpreg2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelpreg2.Location = New System.Drawing.Point(46, 131)
        Me.Labelpreg2.Name = "Labelpreg2"
        Me.Labelpreg2.Size = New System.Drawing.Size(294, 19)
        Me.Labelpreg2.TabIndex = 307
        Me.Labelpreg2.Text = "Responde a las siguientes preguntas"
        '
        'Labelpreg3
        '
        Me.Labelpreg3.AutoSize = True
        Me.Labelpreg3.BackColor = System.Drawing.Color.Transparent
        Me.Labelpreg3.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpreg3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelpreg3.Location = New System.Drawing.Point(46, 163)
        Me.Labelpreg3.Name = "Labelpreg3"
        Me.Labelpreg3.Size = New System.Drawing.Size(294, 19)
        Me.Labelpreg3.TabIndex = 306
        Me.Labelpreg3.Text = "Responde a las siguientes preguntas"
        '
        'Labelpreg1
        '
        Me.Labelpreg1.AutoSize = True
        Me.Labelpreg1.BackColor = System.Drawing.Color.Transparent
        Me.Labelpreg1.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpreg1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelpreg1.Location = New System.Drawing.Point(46, 99)
        Me.Labelpreg1.Name = "Labelpreg1"
        Me.Labelpreg1.Size = New System.Drawing.Size(294, 19)
        Me.Labelpreg1.TabIndex = 305
        Me.Labelpreg1.Text = "Responde a las siguientes preguntas"
        '
        'Buttonagact
        '
        Me.Buttonagact.BackColor = System.Drawing.Color.Transparent
        Me.Buttonagact.BackgroundImage = My.Resources.Resources.BTNNEGROSALIR
        Me.Buttonagact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagact.FlatAppearance.BorderSize = 0
        Me.Buttonagact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonagact.Location = New System.Drawing.Point(674, 12)
        Me.Buttonagact.Name = "Buttonagact"
        Me.Buttonagact.Size = New System.Drawing.Size(121, 43)
        Me.Buttonagact.TabIndex = 304
        Me.Buttonagact.UseVisualStyleBackColor = False
        Me.Buttonagact.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Museo Sans 900", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label25.Location = New System.Drawing.Point(44, 36)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(522, 35)
        Me.Label25.TabIndex = 302
        Me.Label25.Text = "Responde a las siguientes preguntas"
        '
        'preguntas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panelemb1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "preguntas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preguntas"
        Me.Panelemb1.ResumeLayout(False)
        Me.Panelemb1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panelemb1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBoxpre43 As CheckBox
    Friend WithEvents CheckBoxpre42 As CheckBox
    Friend WithEvents CheckBoxpre41 As CheckBox
    Friend WithEvents CheckBoxpre33 As CheckBox
    Friend WithEvents CheckBoxpre32 As CheckBox
    Friend WithEvents CheckBoxpre31 As CheckBox
    Friend WithEvents CheckBoxpre23 As CheckBox
    Friend WithEvents CheckBoxpre22 As CheckBox
    Friend WithEvents CheckBoxpre21 As CheckBox
    Friend WithEvents CheckBoxpre13 As CheckBox
    Friend WithEvents CheckBoxpre12 As CheckBox
    Friend WithEvents CheckBoxpre11 As CheckBox
    Friend WithEvents Labelpreg4 As Label
    Friend WithEvents Labelpreg2 As Label
    Friend WithEvents Labelpreg3 As Label
    Friend WithEvents Labelpreg1 As Label
    Friend WithEvents Buttonagact As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents CheckBoxpre53 As CheckBox
    Friend WithEvents CheckBoxpre52 As CheckBox
    Friend WithEvents CheckBoxpre51 As CheckBox
    Friend WithEvents Labelpreg5 As Label
End Class
