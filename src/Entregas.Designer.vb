<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Entregas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Entregas))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxtxtmarca = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxeuprecio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePickerENTUNIF = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxsobsu = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxufcant = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBoxuftalla = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBoxufsexo = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBoxgtprenda = New System.Windows.Forms.ComboBox()
        Me.DataGridViewLisUnfd = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.DataGridViewLisUnfd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(258, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 35)
        Me.Button1.TabIndex = 343
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBoxtxtmarca
        '
        Me.TextBoxtxtmarca.Enabled = False
        Me.TextBoxtxtmarca.Location = New System.Drawing.Point(855, 35)
        Me.TextBoxtxtmarca.Name = "TextBoxtxtmarca"
        Me.TextBoxtxtmarca.Size = New System.Drawing.Size(151, 20)
        Me.TextBoxtxtmarca.TabIndex = 370
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(829, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 19)
        Me.Label7.TabIndex = 369
        Me.Label7.Text = "Precio"
        '
        'TextBoxeuprecio
        '
        Me.TextBoxeuprecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxeuprecio.Location = New System.Drawing.Point(831, 94)
        Me.TextBoxeuprecio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxeuprecio.Name = "TextBoxeuprecio"
        Me.TextBoxeuprecio.Size = New System.Drawing.Size(57, 20)
        Me.TextBoxeuprecio.TabIndex = 368
        Me.TextBoxeuprecio.Text = "0"
        Me.TextBoxeuprecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(402, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 21)
        Me.Label3.TabIndex = 332
        Me.Label3.Text = "Fecha"
        '
        'DateTimePickerENTUNIF
        '
        Me.DateTimePickerENTUNIF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerENTUNIF.Location = New System.Drawing.Point(402, 94)
        Me.DateTimePickerENTUNIF.Name = "DateTimePickerENTUNIF"
        Me.DateTimePickerENTUNIF.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerENTUNIF.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(486, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 21)
        Me.Label5.TabIndex = 291
        Me.Label5.Text = "Observación"
        '
        'TextBoxsobsu
        '
        Me.TextBoxsobsu.Location = New System.Drawing.Point(490, 94)
        Me.TextBoxsobsu.Name = "TextBoxsobsu"
        Me.TextBoxsobsu.Size = New System.Drawing.Size(334, 20)
        Me.TextBoxsobsu.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(851, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 363
        Me.Label2.Text = "Marca"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label39.Location = New System.Drawing.Point(1010, 14)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(47, 19)
        Me.Label39.TabIndex = 361
        Me.Label39.Text = "Cant"
        '
        'TextBoxufcant
        '
        Me.TextBoxufcant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxufcant.Location = New System.Drawing.Point(1012, 35)
        Me.TextBoxufcant.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxufcant.Name = "TextBoxufcant"
        Me.TextBoxufcant.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxufcant.TabIndex = 360
        Me.TextBoxufcant.Text = "1"
        Me.TextBoxufcant.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label38.Location = New System.Drawing.Point(785, 15)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(46, 19)
        Me.Label38.TabIndex = 359
        Me.Label38.Text = "Talla"
        '
        'ComboBoxuftalla
        '
        Me.ComboBoxuftalla.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxuftalla.FormattingEnabled = True
        Me.ComboBoxuftalla.Items.AddRange(New Object() {"ALDETALLE", "ETT", "OUTSOURCING", "RIARYS"})
        Me.ComboBoxuftalla.Location = New System.Drawing.Point(789, 35)
        Me.ComboBoxuftalla.Name = "ComboBoxuftalla"
        Me.ComboBoxuftalla.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxuftalla.Sorted = True
        Me.ComboBoxuftalla.TabIndex = 358
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label37.Location = New System.Drawing.Point(683, 15)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 19)
        Me.Label37.TabIndex = 357
        Me.Label37.Text = "Sexo"
        '
        'ComboBoxufsexo
        '
        Me.ComboBoxufsexo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxufsexo.FormattingEnabled = True
        Me.ComboBoxufsexo.Items.AddRange(New Object() {"FEMENINO", "MASCULINO"})
        Me.ComboBoxufsexo.Location = New System.Drawing.Point(687, 35)
        Me.ComboBoxufsexo.Name = "ComboBoxufsexo"
        Me.ComboBoxufsexo.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxufsexo.Sorted = True
        Me.ComboBoxufsexo.TabIndex = 356
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label36.Location = New System.Drawing.Point(398, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 19)
        Me.Label36.TabIndex = 355
        Me.Label36.Text = "Prenda"
        '
        'ComboBoxgtprenda
        '
        Me.ComboBoxgtprenda.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxgtprenda.FormattingEnabled = True
        Me.ComboBoxgtprenda.Items.AddRange(New Object() {"ALDETALLE", "ETT", "OUTSOURCING", "RIARYS"})
        Me.ComboBoxgtprenda.Location = New System.Drawing.Point(402, 35)
        Me.ComboBoxgtprenda.Name = "ComboBoxgtprenda"
        Me.ComboBoxgtprenda.Size = New System.Drawing.Size(279, 21)
        Me.ComboBoxgtprenda.Sorted = True
        Me.ComboBoxgtprenda.TabIndex = 354
        '
        'DataGridViewLisUnfd
        '
        Me.DataGridViewLisUnfd.AllowUserToAddRows = False
        Me.DataGridViewLisUnfd.AllowUserToDeleteRows = False
        Me.DataGridViewLisUnfd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewLisUnfd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewLisUnfd.EnableHeadersVisualStyles = False
        Me.DataGridViewLisUnfd.Location = New System.Drawing.Point(13, 189)
        Me.DataGridViewLisUnfd.Name = "DataGridViewLisUnfd"
        Me.DataGridViewLisUnfd.ReadOnly = True
        Me.DataGridViewLisUnfd.RowHeadersWidth = 25
        Me.DataGridViewLisUnfd.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewLisUnfd.Size = New System.Drawing.Size(1307, 546)
        Me.DataGridViewLisUnfd.TabIndex = 297
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 735)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1307, 10)
        Me.Panel1.TabIndex = 296
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1320, 189)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 556)
        Me.Panel5.TabIndex = 295
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 189)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 556)
        Me.Panel3.TabIndex = 294
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.TextBoxtxtmarca)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TextBoxeuprecio)
        Me.Panel2.Controls.Add(Me.ComboBoxgtprenda)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ComboBoxufsexo)
        Me.Panel2.Controls.Add(Me.DateTimePickerENTUNIF)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ComboBoxuftalla)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.TextBoxsobsu)
        Me.Panel2.Controls.Add(Me.TextBoxufcant)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1333, 189)
        Me.Panel2.TabIndex = 293
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.PictureBox2expy)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(1285, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(48, 189)
        Me.Panel6.TabIndex = 342
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(4, 12)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2expy.TabIndex = 285
        Me.PictureBox2expy.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de entregas"
        '
        'Entregas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1333, 745)
        Me.Controls.Add(Me.DataGridViewLisUnfd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Entregas"
        Me.Text = "Entregas realizadas"
        CType(Me.DataGridViewLisUnfd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents TextBoxtxtmarca As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxeuprecio As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents DateTimePickerENTUNIF As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxsobsu As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents TextBoxufcant As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents ComboBoxuftalla As ComboBox
    Friend WithEvents Label37 As Label
    Friend WithEvents ComboBoxufsexo As ComboBox
    Friend WithEvents Label36 As Label
    Friend WithEvents ComboBoxgtprenda As ComboBox
    Friend WithEvents DataGridViewLisUnfd As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Label1 As Label
End Class
