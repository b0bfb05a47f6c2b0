<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SeleccionaTipoContrato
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SeleccionaTipoContrato))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ComboBox4NPItc = New System.Windows.Forms.ComboBox()
        Me.Panel7sustc = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox4sustc = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox3sustc = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox1sustc = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox2sustc = New System.Windows.Forms.TextBox()
        Me.CheckBoxPrev = New System.Windows.Forms.CheckBox()
        Me.CheckBoxInPrev = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7sustc.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(358, 29)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Selecciona el tipo de contrato"
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Location = New System.Drawing.Point(242, 230)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2NPI.TabIndex = 172
        Me.PictureBox2NPI.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROSALIR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(136, 230)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox1.TabIndex = 173
        Me.PictureBox1.TabStop = False
        '
        'ComboBox4NPItc
        '
        Me.ComboBox4NPItc.FormattingEnabled = True
        Me.ComboBox4NPItc.Items.AddRange(New Object() {"FIJO/DISCONTINUO", "SUSTITUCION", "TEMPORAL"})
        Me.ComboBox4NPItc.Location = New System.Drawing.Point(12, 55)
        Me.ComboBox4NPItc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4NPItc.Name = "ComboBox4NPItc"
        Me.ComboBox4NPItc.Size = New System.Drawing.Size(155, 21)
        Me.ComboBox4NPItc.TabIndex = 174
        Me.ComboBox4NPItc.Text = "FIJO/DISCONTINUO"
        '
        'Panel7sustc
        '
        Me.Panel7sustc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7sustc.Controls.Add(Me.Label34)
        Me.Panel7sustc.Controls.Add(Me.TextBox4sustc)
        Me.Panel7sustc.Controls.Add(Me.Label35)
        Me.Panel7sustc.Controls.Add(Me.TextBox3sustc)
        Me.Panel7sustc.Controls.Add(Me.Label36)
        Me.Panel7sustc.Controls.Add(Me.TextBox1sustc)
        Me.Panel7sustc.Controls.Add(Me.Label37)
        Me.Panel7sustc.Controls.Add(Me.TextBox2sustc)
        Me.Panel7sustc.Location = New System.Drawing.Point(12, 83)
        Me.Panel7sustc.Name = "Panel7sustc"
        Me.Panel7sustc.Size = New System.Drawing.Size(335, 137)
        Me.Panel7sustc.TabIndex = 286
        Me.Panel7sustc.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(3, 84)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(117, 15)
        Me.Label34.TabIndex = 191
        Me.Label34.Text = "Motivo de la sustitución"
        '
        'TextBox4sustc
        '
        Me.TextBox4sustc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4sustc.Location = New System.Drawing.Point(6, 103)
        Me.TextBox4sustc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4sustc.Name = "TextBox4sustc"
        Me.TextBox4sustc.Size = New System.Drawing.Size(322, 20)
        Me.TextBox4sustc.TabIndex = 190
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(95, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 15)
        Me.Label35.TabIndex = 189
        Me.Label35.Text = "Seguridad social"
        '
        'TextBox3sustc
        '
        Me.TextBox3sustc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3sustc.Location = New System.Drawing.Point(98, 60)
        Me.TextBox3sustc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3sustc.Name = "TextBox3sustc"
        Me.TextBox3sustc.Size = New System.Drawing.Size(111, 20)
        Me.TextBox3sustc.TabIndex = 188
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(3, 44)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 15)
        Me.Label36.TabIndex = 187
        Me.Label36.Text = "DNI"
        '
        'TextBox1sustc
        '
        Me.TextBox1sustc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1sustc.Location = New System.Drawing.Point(6, 60)
        Me.TextBox1sustc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1sustc.Name = "TextBox1sustc"
        Me.TextBox1sustc.Size = New System.Drawing.Size(88, 20)
        Me.TextBox1sustc.TabIndex = 186
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(3, 4)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(250, 15)
        Me.Label37.TabIndex = 184
        Me.Label37.Text = "Nombre completo de la persona que se va a sustituir"
        '
        'TextBox2sustc
        '
        Me.TextBox2sustc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2sustc.Location = New System.Drawing.Point(6, 23)
        Me.TextBox2sustc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2sustc.Name = "TextBox2sustc"
        Me.TextBox2sustc.Size = New System.Drawing.Size(322, 20)
        Me.TextBox2sustc.TabIndex = 184
        '
        'CheckBoxPrev
        '
        Me.CheckBoxPrev.AutoSize = True
        Me.CheckBoxPrev.Location = New System.Drawing.Point(266, 60)
        Me.CheckBoxPrev.Name = "CheckBoxPrev"
        Me.CheckBoxPrev.Size = New System.Drawing.Size(64, 17)
        Me.CheckBoxPrev.TabIndex = 287
        Me.CheckBoxPrev.Text = "Previsto"
        Me.CheckBoxPrev.UseVisualStyleBackColor = True
        '
        'CheckBoxInPrev
        '
        Me.CheckBoxInPrev.AutoSize = True
        Me.CheckBoxInPrev.Checked = True
        Me.CheckBoxInPrev.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxInPrev.Location = New System.Drawing.Point(186, 59)
        Me.CheckBoxInPrev.Name = "CheckBoxInPrev"
        Me.CheckBoxInPrev.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxInPrev.TabIndex = 288
        Me.CheckBoxInPrev.Text = "Imprevisto"
        Me.CheckBoxInPrev.UseVisualStyleBackColor = True
        '
        'SeleccionaTipoContrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(361, 277)
        Me.Controls.Add(Me.CheckBoxInPrev)
        Me.Controls.Add(Me.CheckBoxPrev)
        Me.Controls.Add(Me.Panel7sustc)
        Me.Controls.Add(Me.ComboBox4NPItc)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2NPI)
        Me.Controls.Add(Me.Label15)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SeleccionaTipoContrato"
        Me.Text = "Selecciona Tipo de Contrato"
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7sustc.ResumeLayout(False)
        Me.Panel7sustc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label15 As Label
    Friend WithEvents PictureBox2NPI As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ComboBox4NPItc As ComboBox
    Friend WithEvents Panel7sustc As Panel
    Friend WithEvents Label34 As Label
    Friend WithEvents TextBox4sustc As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents TextBox3sustc As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents TextBox1sustc As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents TextBox2sustc As TextBox
    Friend WithEvents CheckBoxPrev As CheckBox
    Friend WithEvents CheckBoxInPrev As CheckBox
End Class
