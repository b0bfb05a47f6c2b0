<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class unirtramossiltra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(unirtramossiltra))
        Me.ComboBox5CUPIS = New System.Windows.Forms.ComboBox()
        Me.ComboBox7CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox3CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label3ev = New System.Windows.Forms.Label()
        Me.Label5us = New System.Windows.Forms.Label()
        Me.Label4us = New System.Windows.Forms.Label()
        Me.Labelus2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ComboBox5CUPIS
        '
        Me.ComboBox5CUPIS.FormattingEnabled = True
        Me.ComboBox5CUPIS.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5CUPIS.Location = New System.Drawing.Point(342, 77)
        Me.ComboBox5CUPIS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5CUPIS.Name = "ComboBox5CUPIS"
        Me.ComboBox5CUPIS.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5CUPIS.TabIndex = 264
        Me.ComboBox5CUPIS.Text = "2022"
        '
        'ComboBox7CUPIS
        '
        Me.ComboBox7CUPIS.FormattingEnabled = True
        Me.ComboBox7CUPIS.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7CUPIS.Location = New System.Drawing.Point(229, 77)
        Me.ComboBox7CUPIS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7CUPIS.Name = "ComboBox7CUPIS"
        Me.ComboBox7CUPIS.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7CUPIS.TabIndex = 263
        Me.ComboBox7CUPIS.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(339, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 261
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(226, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 262
        Me.Label13.Text = "Mes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(114, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 260
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2CUPIS
        '
        Me.ComboBox2CUPIS.FormattingEnabled = True
        Me.ComboBox2CUPIS.Location = New System.Drawing.Point(117, 77)
        Me.ComboBox2CUPIS.Name = "ComboBox2CUPIS"
        Me.ComboBox2CUPIS.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2CUPIS.TabIndex = 258
        Me.ComboBox2CUPIS.Text = "Madrid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(14, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 259
        Me.Label2.Text = "Empresa"
        '
        'ComboBox3CUPIS
        '
        Me.ComboBox3CUPIS.FormattingEnabled = True
        Me.ComboBox3CUPIS.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBox3CUPIS.Location = New System.Drawing.Point(17, 77)
        Me.ComboBox3CUPIS.Name = "ComboBox3CUPIS"
        Me.ComboBox3CUPIS.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3CUPIS.TabIndex = 257
        Me.ComboBox3CUPIS.Text = "ETT"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(12, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(290, 29)
        Me.Label15.TabIndex = 265
        Me.Label15.Text = "Unir los tramos de SIltra"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROCALCULAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(408, 69)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETT.TabIndex = 266
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 130)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(574, 23)
        Me.ProgressBar1.TabIndex = 296
        '
        'Label3ev
        '
        Me.Label3ev.AutoSize = True
        Me.Label3ev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3ev.Location = New System.Drawing.Point(536, 114)
        Me.Label3ev.Name = "Label3ev"
        Me.Label3ev.Size = New System.Drawing.Size(13, 13)
        Me.Label3ev.TabIndex = 297
        Me.Label3ev.Text = "0"
        '
        'Label5us
        '
        Me.Label5us.AutoSize = True
        Me.Label5us.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5us.Location = New System.Drawing.Point(405, 21)
        Me.Label5us.Name = "Label5us"
        Me.Label5us.Size = New System.Drawing.Size(114, 13)
        Me.Label5us.TabIndex = 298
        Me.Label5us.Text = "Contratos encontrados"
        '
        'Label4us
        '
        Me.Label4us.AutoSize = True
        Me.Label4us.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4us.Location = New System.Drawing.Point(525, 21)
        Me.Label4us.Name = "Label4us"
        Me.Label4us.Size = New System.Drawing.Size(13, 13)
        Me.Label4us.TabIndex = 299
        Me.Label4us.Text = "0"
        '
        'Labelus2
        '
        Me.Labelus2.AutoSize = True
        Me.Labelus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Labelus2.Location = New System.Drawing.Point(525, 34)
        Me.Labelus2.Name = "Labelus2"
        Me.Labelus2.Size = New System.Drawing.Size(13, 13)
        Me.Labelus2.TabIndex = 301
        Me.Labelus2.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(405, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 13)
        Me.Label5.TabIndex = 300
        Me.Label5.Text = "Contratos restantes"
        '
        'unirtramossiltra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(574, 153)
        Me.Controls.Add(Me.Labelus2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4us)
        Me.Controls.Add(Me.Label5us)
        Me.Controls.Add(Me.Label3ev)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button1VPETT)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.ComboBox5CUPIS)
        Me.Controls.Add(Me.ComboBox7CUPIS)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox2CUPIS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox3CUPIS)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "unirtramossiltra"
        Me.Text = "Unir tramos siltra"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox5CUPIS As ComboBox
    Friend WithEvents ComboBox7CUPIS As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox2CUPIS As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox3CUPIS As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Button1VPETT As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label3ev As Label
    Friend WithEvents Label5us As Label
    Friend WithEvents Label4us As Label
    Friend WithEvents Labelus2 As Label
    Friend WithEvents Label5 As Label
End Class
