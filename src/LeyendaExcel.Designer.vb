<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LeyendaExcel
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LeyendaExcel))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Panelleyz = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxLdes = New System.Windows.Forms.TextBox()
        Me.CheckBoxLLIB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDia = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLHA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLHo = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxLSIG = New System.Windows.Forms.TextBox()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.DataGridViewLTU = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panelleyz.SuspendLayout()
        Me.PanelColor.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewLTU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(322, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(307, 63)
        Me.Panel1.TabIndex = 5
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label44.Location = New System.Drawing.Point(6, 18)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(153, 23)
        Me.Label44.TabIndex = 310
        Me.Label44.Text = "Leyenda turnos"
        '
        'Panelleyz
        '
        Me.Panelleyz.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panelleyz.Controls.Add(Me.Label5)
        Me.Panelleyz.Controls.Add(Me.Button1)
        Me.Panelleyz.Controls.Add(Me.PanelColor)
        Me.Panelleyz.Controls.Add(Me.Label3)
        Me.Panelleyz.Controls.Add(Me.Label1)
        Me.Panelleyz.Controls.Add(Me.TextBoxLdes)
        Me.Panelleyz.Controls.Add(Me.CheckBoxLLIB)
        Me.Panelleyz.Controls.Add(Me.CheckBoxDia)
        Me.Panelleyz.Controls.Add(Me.CheckBoxLHA)
        Me.Panelleyz.Controls.Add(Me.CheckBoxLHo)
        Me.Panelleyz.Controls.Add(Me.Label2)
        Me.Panelleyz.Controls.Add(Me.TextBoxLSIG)
        Me.Panelleyz.Controls.Add(Me.PictureBox4PREP)
        Me.Panelleyz.Controls.Add(Me.PictureBox3PREP)
        Me.Panelleyz.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panelleyz.Location = New System.Drawing.Point(0, 0)
        Me.Panelleyz.Name = "Panelleyz"
        Me.Panelleyz.Size = New System.Drawing.Size(322, 461)
        Me.Panelleyz.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Franklin Gothic Medium Cond", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(138, 322)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 15)
        Me.Label5.TabIndex = 262
        Me.Label5.Text = "Ejemplo"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(22, 314)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 261
        Me.Button1.Text = "Color"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PanelColor
        '
        Me.PanelColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelColor.Controls.Add(Me.Label4)
        Me.PanelColor.Location = New System.Drawing.Point(141, 294)
        Me.PanelColor.Name = "PanelColor"
        Me.PanelColor.Size = New System.Drawing.Size(32, 26)
        Me.PanelColor.TabIndex = 260
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "TM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(19, 294)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 259
        Me.Label3.Text = "Color de fondo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(19, 231)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 17)
        Me.Label1.TabIndex = 258
        Me.Label1.Text = "Descripción"
        '
        'TextBoxLdes
        '
        Me.TextBoxLdes.Location = New System.Drawing.Point(22, 251)
        Me.TextBoxLdes.Name = "TextBoxLdes"
        Me.TextBoxLdes.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxLdes.TabIndex = 257
        Me.TextBoxLdes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxLLIB
        '
        Me.CheckBoxLLIB.AutoSize = True
        Me.CheckBoxLLIB.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxLLIB.Location = New System.Drawing.Point(22, 182)
        Me.CheckBoxLLIB.Name = "CheckBoxLLIB"
        Me.CheckBoxLLIB.Size = New System.Drawing.Size(177, 21)
        Me.CheckBoxLLIB.TabIndex = 256
        Me.CheckBoxLLIB.Text = "¿Cuenta como libranza?"
        Me.CheckBoxLLIB.UseVisualStyleBackColor = True
        '
        'CheckBoxDia
        '
        Me.CheckBoxDia.AutoSize = True
        Me.CheckBoxDia.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxDia.Location = New System.Drawing.Point(22, 155)
        Me.CheckBoxDia.Name = "CheckBoxDia"
        Me.CheckBoxDia.Size = New System.Drawing.Size(181, 21)
        Me.CheckBoxDia.TabIndex = 255
        Me.CheckBoxDia.Text = "¿Cuenta como dia habil?"
        Me.CheckBoxDia.UseVisualStyleBackColor = True
        '
        'CheckBoxLHA
        '
        Me.CheckBoxLHA.AutoSize = True
        Me.CheckBoxLHA.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxLHA.Location = New System.Drawing.Point(22, 128)
        Me.CheckBoxLHA.Name = "CheckBoxLHA"
        Me.CheckBoxLHA.Size = New System.Drawing.Size(209, 21)
        Me.CheckBoxLHA.TabIndex = 254
        Me.CheckBoxLHA.Text = "¿Cuenta como habitaciones?"
        Me.CheckBoxLHA.UseVisualStyleBackColor = True
        '
        'CheckBoxLHo
        '
        Me.CheckBoxLHo.AutoSize = True
        Me.CheckBoxLHo.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxLHo.Location = New System.Drawing.Point(22, 101)
        Me.CheckBoxLHo.Name = "CheckBoxLHo"
        Me.CheckBoxLHo.Size = New System.Drawing.Size(281, 21)
        Me.CheckBoxLHo.TabIndex = 253
        Me.CheckBoxLHo.Text = "¿Cuenta como jornada laboral en horas?"
        Me.CheckBoxLHo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Franklin Gothic Heavy", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(19, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 17)
        Me.Label2.TabIndex = 252
        Me.Label2.Text = "Siglas o letra nueva"
        '
        'TextBoxLSIG
        '
        Me.TextBoxLSIG.Location = New System.Drawing.Point(156, 46)
        Me.TextBoxLSIG.Name = "TextBoxLSIG"
        Me.TextBoxLSIG.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxLSIG.TabIndex = 251
        Me.TextBoxLSIG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(141, 419)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 250
        Me.PictureBox4PREP.TabStop = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(233, 419)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 249
        Me.PictureBox3PREP.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(629, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 461)
        Me.Panel4.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 461)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(639, 21)
        Me.Panel3.TabIndex = 7
        '
        'DataGridViewLTU
        '
        Me.DataGridViewLTU.AllowUserToAddRows = False
        Me.DataGridViewLTU.AllowUserToDeleteRows = False
        Me.DataGridViewLTU.AllowUserToOrderColumns = True
        Me.DataGridViewLTU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewLTU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewLTU.EnableHeadersVisualStyles = False
        Me.DataGridViewLTU.Location = New System.Drawing.Point(322, 63)
        Me.DataGridViewLTU.Name = "DataGridViewLTU"
        Me.DataGridViewLTU.RowHeadersWidth = 25
        Me.DataGridViewLTU.Size = New System.Drawing.Size(307, 398)
        Me.DataGridViewLTU.TabIndex = 269
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(182, 20)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 23)
        Me.Button2.TabIndex = 311
        Me.Button2.Text = "Ver con color"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LeyendaExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 482)
        Me.Controls.Add(Me.DataGridViewLTU)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panelleyz)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LeyendaExcel"
        Me.Text = "Leyenda Turnos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panelleyz.ResumeLayout(False)
        Me.Panelleyz.PerformLayout()
        Me.PanelColor.ResumeLayout(False)
        Me.PanelColor.PerformLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewLTU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label44 As Label
    Friend WithEvents Panelleyz As Panel
    Friend WithEvents PictureBox4PREP As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxLdes As TextBox
    Friend WithEvents CheckBoxLLIB As CheckBox
    Friend WithEvents CheckBoxDia As CheckBox
    Friend WithEvents CheckBoxLHA As CheckBox
    Friend WithEvents CheckBoxLHo As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxLSIG As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents PanelColor As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents DataGridViewLTU As DataGridView
    Friend WithEvents Button2 As Button
End Class
