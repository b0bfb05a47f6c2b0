<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PuntearFacturacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PuntearFacturacion))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3emp = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox1PETT = New System.Windows.Forms.PictureBox()
        Me.ComboBox5PETTF = New System.Windows.Forms.ComboBox()
        Me.ComboBox7PETTF = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2PETTF = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridPETT1F = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridViewpisfac1f = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewdetfac = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label1tatalg = New System.Windows.Forms.Label()
        Me.Label1totout = New System.Windows.Forms.Label()
        Me.Label1totett = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1PETT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridPETT1F, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewpisfac1f, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewdetfac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1258, 86)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 542)
        Me.Panel5.TabIndex = 327
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ComboBox3emp)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.PictureBox1PETT)
        Me.Panel2.Controls.Add(Me.ComboBox5PETTF)
        Me.Panel2.Controls.Add(Me.ComboBox7PETTF)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2PETTF)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1258, 86)
        Me.Panel2.TabIndex = 324
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 290
        Me.Label5.Text = "Empresa"
        '
        'ComboBox3emp
        '
        Me.ComboBox3emp.FormattingEnabled = True
        Me.ComboBox3emp.Items.AddRange(New Object() {"ALDETALLE", "HORECA", "OUTSOURCING", "GALVONOR"})
        Me.ComboBox3emp.Location = New System.Drawing.Point(13, 24)
        Me.ComboBox3emp.Name = "ComboBox3emp"
        Me.ComboBox3emp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3emp.TabIndex = 289
        Me.ComboBox3emp.Text = "ALDETALLE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(844, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(215, 19)
        Me.Label4.TabIndex = 288
        Me.Label4.Text = "Detalle (lo que hay de ETT)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(455, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 19)
        Me.Label2.TabIndex = 287
        Me.Label2.Text = "Facturados"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(9, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 19)
        Me.Label12.TabIndex = 120
        Me.Label12.Text = "Pendientes"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(636, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(239, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Punteo Facturación"
        '
        'PictureBox1PETT
        '
        Me.PictureBox1PETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1PETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1PETT.Location = New System.Drawing.Point(449, 16)
        Me.PictureBox1PETT.Name = "PictureBox1PETT"
        Me.PictureBox1PETT.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1PETT.TabIndex = 22
        Me.PictureBox1PETT.TabStop = False
        '
        'ComboBox5PETTF
        '
        Me.ComboBox5PETTF.FormattingEnabled = True
        Me.ComboBox5PETTF.Location = New System.Drawing.Point(337, 24)
        Me.ComboBox5PETTF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5PETTF.Name = "ComboBox5PETTF"
        Me.ComboBox5PETTF.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5PETTF.TabIndex = 256
        Me.ComboBox5PETTF.Text = "2023"
        '
        'ComboBox7PETTF
        '
        Me.ComboBox7PETTF.FormattingEnabled = True
        Me.ComboBox7PETTF.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7PETTF.Location = New System.Drawing.Point(224, 24)
        Me.ComboBox7PETTF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7PETTF.Name = "ComboBox7PETTF"
        Me.ComboBox7PETTF.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7PETTF.TabIndex = 255
        Me.ComboBox7PETTF.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(334, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 253
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(221, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 254
        Me.Label13.Text = "Mes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(111, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2PETTF
        '
        Me.ComboBox2PETTF.FormattingEnabled = True
        Me.ComboBox2PETTF.Location = New System.Drawing.Point(114, 24)
        Me.ComboBox2PETTF.Name = "ComboBox2PETTF"
        Me.ComboBox2PETTF.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2PETTF.TabIndex = 182
        Me.ComboBox2PETTF.Text = "Madrid"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 628)
        Me.Panel3.TabIndex = 326
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 628)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1271, 15)
        Me.Panel1.TabIndex = 325
        '
        'DataGridPETT1F
        '
        Me.DataGridPETT1F.AllowUserToAddRows = False
        Me.DataGridPETT1F.AllowUserToDeleteRows = False
        Me.DataGridPETT1F.BackgroundColor = System.Drawing.Color.White
        Me.DataGridPETT1F.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridPETT1F.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridPETT1F.EnableHeadersVisualStyles = False
        Me.DataGridPETT1F.Location = New System.Drawing.Point(13, 86)
        Me.DataGridPETT1F.MultiSelect = False
        Me.DataGridPETT1F.Name = "DataGridPETT1F"
        Me.DataGridPETT1F.RowHeadersWidth = 25
        Me.DataGridPETT1F.Size = New System.Drawing.Size(360, 542)
        Me.DataGridPETT1F.TabIndex = 335
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.PictureBox4PREP)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(373, 86)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(88, 542)
        Me.Panel7.TabIndex = 336
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(0, 207)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 7
        Me.PictureBox4PREP.TabStop = False
        Me.PictureBox4PREP.Visible = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(0, 115)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 6
        Me.PictureBox3PREP.TabStop = False
        '
        'DataGridViewpisfac1f
        '
        Me.DataGridViewpisfac1f.AllowUserToAddRows = False
        Me.DataGridViewpisfac1f.AllowUserToDeleteRows = False
        Me.DataGridViewpisfac1f.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewpisfac1f.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewpisfac1f.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewpisfac1f.EnableHeadersVisualStyles = False
        Me.DataGridViewpisfac1f.Location = New System.Drawing.Point(461, 86)
        Me.DataGridViewpisfac1f.Name = "DataGridViewpisfac1f"
        Me.DataGridViewpisfac1f.RowHeadersWidth = 25
        Me.DataGridViewpisfac1f.Size = New System.Drawing.Size(348, 542)
        Me.DataGridViewpisfac1f.TabIndex = 337
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(809, 86)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(14, 542)
        Me.Panel4.TabIndex = 338
        '
        'DataGridViewdetfac
        '
        Me.DataGridViewdetfac.AllowUserToAddRows = False
        Me.DataGridViewdetfac.AllowUserToDeleteRows = False
        Me.DataGridViewdetfac.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewdetfac.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewdetfac.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridViewdetfac.EnableHeadersVisualStyles = False
        Me.DataGridViewdetfac.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewdetfac.Name = "DataGridViewdetfac"
        Me.DataGridViewdetfac.RowHeadersVisible = False
        Me.DataGridViewdetfac.RowHeadersWidth = 4
        Me.DataGridViewdetfac.Size = New System.Drawing.Size(435, 380)
        Me.DataGridViewdetfac.TabIndex = 339
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.Label1tatalg)
        Me.Panel6.Controls.Add(Me.Label1totout)
        Me.Panel6.Controls.Add(Me.Label1totett)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.DataGridViewdetfac)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(823, 86)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(435, 542)
        Me.Panel6.TabIndex = 340
        '
        'Label1tatalg
        '
        Me.Label1tatalg.AutoSize = True
        Me.Label1tatalg.BackColor = System.Drawing.Color.Transparent
        Me.Label1tatalg.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1tatalg.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1tatalg.Location = New System.Drawing.Point(253, 486)
        Me.Label1tatalg.Name = "Label1tatalg"
        Me.Label1tatalg.Size = New System.Drawing.Size(19, 19)
        Me.Label1tatalg.TabIndex = 345
        Me.Label1tatalg.Text = "0"
        Me.Label1tatalg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1totout
        '
        Me.Label1totout.AutoSize = True
        Me.Label1totout.BackColor = System.Drawing.Color.Transparent
        Me.Label1totout.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1totout.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1totout.Location = New System.Drawing.Point(253, 456)
        Me.Label1totout.Name = "Label1totout"
        Me.Label1totout.Size = New System.Drawing.Size(19, 19)
        Me.Label1totout.TabIndex = 344
        Me.Label1totout.Text = "0"
        Me.Label1totout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1totett
        '
        Me.Label1totett.AutoSize = True
        Me.Label1totett.BackColor = System.Drawing.Color.Transparent
        Me.Label1totett.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1totett.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1totett.Location = New System.Drawing.Point(253, 427)
        Me.Label1totett.Name = "Label1totett"
        Me.Label1totett.Size = New System.Drawing.Size(19, 19)
        Me.Label1totett.TabIndex = 343
        Me.Label1totett.Text = "0"
        Me.Label1totett.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(6, 486)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(151, 19)
        Me.Label9.TabIndex = 342
        Me.Label9.Text = "Total de la factura"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(6, 456)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(192, 19)
        Me.Label8.TabIndex = 341
        Me.Label8.Text = "Total desde Outsorcing"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(6, 427)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 19)
        Me.Label7.TabIndex = 340
        Me.Label7.Text = "Total desde ETT"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(6, 383)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 29)
        Me.Label6.TabIndex = 291
        Me.Label6.Text = "Totales"
        '
        'PuntearFacturacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1271, 643)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewpisfac1f)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridPETT1F)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PuntearFacturacion"
        Me.Text = "Puntear Facturacion"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1PETT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridPETT1F, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewpisfac1f, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewdetfac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents PictureBox1PETT As PictureBox
    Friend WithEvents ComboBox5PETTF As ComboBox
    Friend WithEvents ComboBox7PETTF As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox2PETTF As ComboBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents DataGridPETT1F As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox4PREP As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents DataGridViewpisfac1f As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridViewdetfac As DataGridView
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3emp As ComboBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1tatalg As Label
    Friend WithEvents Label1totout As Label
    Friend WithEvents Label1totett As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
End Class
