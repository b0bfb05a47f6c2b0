Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VerConciliaciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerConciliaciones))
        Me.DataGridView1vll = New System.Windows.Forms.DataGridView()
        Me.Labelcantcon = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIll = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBoxGuardiaVCO = New System.Windows.Forms.CheckBox()
        Me.ListBoxempVCO = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxnumero = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxhuella = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox11vc = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        CType(Me.DataGridView1vll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1vll
        '
        Me.DataGridView1vll.AllowUserToAddRows = False
        Me.DataGridView1vll.AllowUserToDeleteRows = False
        Me.DataGridView1vll.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1vll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1vll.EnableHeadersVisualStyles = False
        Me.DataGridView1vll.Location = New System.Drawing.Point(14, 166)
        Me.DataGridView1vll.Name = "DataGridView1vll"
        Me.DataGridView1vll.ReadOnly = True
        Me.DataGridView1vll.RowHeadersWidth = 25
        Me.DataGridView1vll.Size = New System.Drawing.Size(1105, 344)
        Me.DataGridView1vll.TabIndex = 8
        '
        'Labelcantcon
        '
        Me.Labelcantcon.AutoSize = True
        Me.Labelcantcon.BackColor = System.Drawing.Color.Transparent
        Me.Labelcantcon.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcantcon.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelcantcon.Location = New System.Drawing.Point(835, 134)
        Me.Labelcantcon.Name = "Labelcantcon"
        Me.Labelcantcon.Size = New System.Drawing.Size(21, 24)
        Me.Labelcantcon.TabIndex = 121
        Me.Labelcantcon.Text = "0"
        Me.Labelcantcon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1119, 166)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(14, 344)
        Me.Panel5.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(14, 510)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1119, 10)
        Me.Panel3.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(9, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(223, 29)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Ver conciliaciones"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 166)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(14, 354)
        Me.Panel1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(328, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 15)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Fecha Conciliación"
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Location = New System.Drawing.Point(778, 33)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(116, 45)
        Me.PictureBox2NPI.TabIndex = 214
        Me.PictureBox2NPI.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(157, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 213
        Me.Label4.Text = "Delegación"
        '
        'ComboBox2NPIll
        '
        Me.ComboBox2NPIll.FormattingEnabled = True
        Me.ComboBox2NPIll.Location = New System.Drawing.Point(163, 33)
        Me.ComboBox2NPIll.Name = "ComboBox2NPIll"
        Me.ComboBox2NPIll.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox2NPIll.TabIndex = 211
        Me.ComboBox2NPIll.Text = "Madrid"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.CheckBoxGuardiaVCO)
        Me.Panel7.Controls.Add(Me.ListBoxempVCO)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.TextBoxnumero)
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.TextBoxhuella)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.Labelcantcon)
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.TextBox8)
        Me.Panel7.Controls.Add(Me.TextBox11vc)
        Me.Panel7.Controls.Add(Me.LabelCliente)
        Me.Panel7.Controls.Add(Me.ListBox3)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.PictureBox2NPI)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.ComboBox2NPIll)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Controls.Add(Me.DateTimePicker2)
        Me.Panel7.Controls.Add(Me.DateTimePicker1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1133, 166)
        Me.Panel7.TabIndex = 4
        '
        'CheckBoxGuardiaVCO
        '
        Me.CheckBoxGuardiaVCO.AutoSize = True
        Me.CheckBoxGuardiaVCO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxGuardiaVCO.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxGuardiaVCO.Location = New System.Drawing.Point(778, 91)
        Me.CheckBoxGuardiaVCO.Name = "CheckBoxGuardiaVCO"
        Me.CheckBoxGuardiaVCO.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxGuardiaVCO.TabIndex = 375
        Me.CheckBoxGuardiaVCO.Text = "Guardia"
        Me.CheckBoxGuardiaVCO.UseVisualStyleBackColor = True
        '
        'ListBoxempVCO
        '
        Me.ListBoxempVCO.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempVCO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempVCO.ForeColor = System.Drawing.Color.White
        Me.ListBoxempVCO.FormattingEnabled = True
        Me.ListBoxempVCO.ItemHeight = 16
        Me.ListBoxempVCO.Location = New System.Drawing.Point(13, 33)
        Me.ListBoxempVCO.Name = "ListBoxempVCO"
        Me.ListBoxempVCO.Size = New System.Drawing.Size(143, 84)
        Me.ListBoxempVCO.TabIndex = 374
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(294, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 276
        Me.Label8.Text = "Número"
        '
        'TextBoxnumero
        '
        Me.TextBoxnumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxnumero.Location = New System.Drawing.Point(298, 73)
        Me.TextBoxnumero.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxnumero.Name = "TextBoxnumero"
        Me.TextBoxnumero.Size = New System.Drawing.Size(126, 20)
        Me.TextBoxnumero.TabIndex = 275
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(295, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 277
        Me.Label9.Text = "Label5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(162, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 273
        Me.Label6.Text = "Huella"
        '
        'TextBoxhuella
        '
        Me.TextBoxhuella.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxhuella.Location = New System.Drawing.Point(166, 73)
        Me.TextBoxhuella.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxhuella.Name = "TextBoxhuella"
        Me.TextBoxhuella.Size = New System.Drawing.Size(126, 20)
        Me.TextBoxhuella.TabIndex = 272
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(163, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 274
        Me.Label7.Text = "Label5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(523, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 269
        Me.Label5.Text = "Cliente"
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(527, 33)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8.TabIndex = 268
        '
        'TextBox11vc
        '
        Me.TextBox11vc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11vc.Location = New System.Drawing.Point(488, 33)
        Me.TextBox11vc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11vc.Name = "TextBox11vc"
        Me.TextBox11vc.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11vc.TabIndex = 267
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(524, 37)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 270
        Me.LabelCliente.Text = "Label5"
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(527, 52)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3.TabIndex = 271
        Me.ListBox3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 212
        Me.Label1.Text = "Empresa"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(394, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 127
        Me.Label18.Text = "Fin"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(299, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "Inicio"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(393, 34)
        Me.DateTimePicker2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2.TabIndex = 125
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(298, 34)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1.TabIndex = 124
        '
        'VerConciliaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1133, 520)
        Me.Controls.Add(Me.DataGridView1vll)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerConciliaciones"
        Me.Text = "Ver Conciliaciones"
        CType(Me.DataGridView1vll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1vll As DataGridView
    Friend WithEvents Labelcantcon As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox2NPI As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2NPIll As ComboBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox11vc As TextBox
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxnumero As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxhuella As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ListBoxempVCO As ListBox
    Friend WithEvents CheckBoxGuardiaVCO As CheckBox
End Class
