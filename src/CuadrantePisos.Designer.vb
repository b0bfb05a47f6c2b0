<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CuadrantePisos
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox2CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox5CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox7CUPIS = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox1CUPIS = New System.Windows.Forms.TextBox()
        Me.PictureBox1CUPIS = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6totales = New System.Windows.Forms.Label()
        Me.DataGridView1CUPIS = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1200, 40)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cuadrante Pisos"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Empresa"
        '
        'ComboBox1CUPIS
        '
        Me.ComboBox1CUPIS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1CUPIS.FormattingEnabled = True
        Me.ComboBox1CUPIS.Location = New System.Drawing.Point(12, 68)
        Me.ComboBox1CUPIS.Name = "ComboBox1CUPIS"
        Me.ComboBox1CUPIS.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox1CUPIS.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(224, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Centro"
        '
        'ComboBox2CUPIS
        '
        Me.ComboBox2CUPIS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2CUPIS.FormattingEnabled = True
        Me.ComboBox2CUPIS.Location = New System.Drawing.Point(224, 68)
        Me.ComboBox2CUPIS.Name = "ComboBox2CUPIS"
        Me.ComboBox2CUPIS.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox2CUPIS.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(396, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Año"
        '
        'ComboBox5CUPIS
        '
        Me.ComboBox5CUPIS.FormattingEnabled = True
        Me.ComboBox5CUPIS.Items.AddRange(New Object() {"2024", "2025", "2026", "2027", "2028"})
        Me.ComboBox5CUPIS.Location = New System.Drawing.Point(396, 68)
        Me.ComboBox5CUPIS.Name = "ComboBox5CUPIS"
        Me.ComboBox5CUPIS.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox5CUPIS.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(468, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Mes"
        '
        'ComboBox7CUPIS
        '
        Me.ComboBox7CUPIS.FormattingEnabled = True
        Me.ComboBox7CUPIS.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7CUPIS.Location = New System.Drawing.Point(468, 68)
        Me.ComboBox7CUPIS.Name = "ComboBox7CUPIS"
        Me.ComboBox7CUPIS.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox7CUPIS.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(590, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Trabajador"
        '
        'TextBox1CUPIS
        '
        Me.TextBox1CUPIS.Location = New System.Drawing.Point(590, 68)
        Me.TextBox1CUPIS.Name = "TextBox1CUPIS"
        Me.TextBox1CUPIS.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1CUPIS.TabIndex = 10
        '
        'PictureBox1CUPIS
        '
        Me.PictureBox1CUPIS.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CUPIS.Location = New System.Drawing.Point(668, 58)
        Me.PictureBox1CUPIS.Name = "PictureBox1CUPIS"
        Me.PictureBox1CUPIS.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1CUPIS.TabIndex = 11
        Me.PictureBox1CUPIS.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(790, 71)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(118, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Total seleccionado:"
        '
        'Label6totales
        '
        Me.Label6totales.AutoSize = True
        Me.Label6totales.Location = New System.Drawing.Point(910, 71)
        Me.Label6totales.Name = "Label6totales"
        Me.Label6totales.Size = New System.Drawing.Size(13, 13)
        Me.Label6totales.TabIndex = 13
        Me.Label6totales.Text = "0"
        '
        'DataGridView1CUPIS
        '
        Me.DataGridView1CUPIS.AllowUserToAddRows = False
        Me.DataGridView1CUPIS.AllowUserToDeleteRows = False
        Me.DataGridView1CUPIS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1CUPIS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1CUPIS.Location = New System.Drawing.Point(12, 104)
        Me.DataGridView1CUPIS.Name = "DataGridView1CUPIS"
        Me.DataGridView1CUPIS.ReadOnly = True
        Me.DataGridView1CUPIS.Size = New System.Drawing.Size(1176, 584)
        Me.DataGridView1CUPIS.TabIndex = 14
        '
        'CuadrantePisos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1200, 700)
        Me.Controls.Add(Me.DataGridView1CUPIS)
        Me.Controls.Add(Me.Label6totales)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PictureBox1CUPIS)
        Me.Controls.Add(Me.TextBox1CUPIS)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ComboBox7CUPIS)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBox5CUPIS)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox2CUPIS)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox1CUPIS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "CuadrantePisos"
        Me.Text = "Cuadrante Pisos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox1CUPIS As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox2CUPIS As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox5CUPIS As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox7CUPIS As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox1CUPIS As TextBox
    Friend WithEvents PictureBox1CUPIS As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label6totales As Label
    Friend WithEvents DataGridView1CUPIS As DataGridView
End Class
