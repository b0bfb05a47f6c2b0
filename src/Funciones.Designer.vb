<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Funciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Funciones))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBoxCat = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxCodCat = New System.Windows.Forms.TextBox()
        Me.PictureBoxasignar = New System.Windows.Forms.PictureBox()
        Me.PictureBox2BTLIB = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewFun = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TextBoxTXT = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxasignar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2BTLIB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewFun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ComboBoxCat)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBoxCodCat)
        Me.Panel1.Controls.Add(Me.PictureBoxasignar)
        Me.Panel1.Controls.Add(Me.PictureBox2BTLIB)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1104, 109)
        Me.Panel1.TabIndex = 0
        '
        'ComboBoxCat
        '
        Me.ComboBoxCat.FormattingEnabled = True
        Me.ComboBoxCat.Location = New System.Drawing.Point(113, 65)
        Me.ComboBoxCat.Name = "ComboBoxCat"
        Me.ComboBoxCat.Size = New System.Drawing.Size(287, 21)
        Me.ComboBoxCat.TabIndex = 328
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(559, 71)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(95, 35)
        Me.PictureBox1.TabIndex = 327
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Cod Categoría"
        '
        'TextBoxCodCat
        '
        Me.TextBoxCodCat.Location = New System.Drawing.Point(34, 66)
        Me.TextBoxCodCat.Name = "TextBoxCodCat"
        Me.TextBoxCodCat.Size = New System.Drawing.Size(73, 20)
        Me.TextBoxCodCat.TabIndex = 325
        Me.TextBoxCodCat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBoxasignar
        '
        Me.PictureBoxasignar.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBoxasignar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxasignar.Location = New System.Drawing.Point(406, 60)
        Me.PictureBoxasignar.Name = "PictureBoxasignar"
        Me.PictureBoxasignar.Size = New System.Drawing.Size(83, 26)
        Me.PictureBoxasignar.TabIndex = 324
        Me.PictureBoxasignar.TabStop = False
        '
        'PictureBox2BTLIB
        '
        Me.PictureBox2BTLIB.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2BTLIB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2BTLIB.Location = New System.Drawing.Point(333, 3)
        Me.PictureBox2BTLIB.Name = "PictureBox2BTLIB"
        Me.PictureBox2BTLIB.Size = New System.Drawing.Size(114, 39)
        Me.PictureBox2BTLIB.TabIndex = 204
        Me.PictureBox2BTLIB.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(12, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(315, 29)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "Funciones por categoarías"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 109)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 537)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1094, 109)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 537)
        Me.Panel3.TabIndex = 2
        '
        'DataGridViewFun
        '
        Me.DataGridViewFun.AllowUserToAddRows = False
        Me.DataGridViewFun.AllowUserToDeleteRows = False
        Me.DataGridViewFun.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridViewFun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewFun.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewFun.Location = New System.Drawing.Point(8, 109)
        Me.DataGridViewFun.Name = "DataGridViewFun"
        Me.DataGridViewFun.ReadOnly = True
        Me.DataGridViewFun.RowHeadersWidth = 25
        Me.DataGridViewFun.Size = New System.Drawing.Size(493, 537)
        Me.DataGridViewFun.TabIndex = 303
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(501, 109)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 537)
        Me.Panel4.TabIndex = 304
        '
        'TextBoxTXT
        '
        Me.TextBoxTXT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTXT.Location = New System.Drawing.Point(514, 109)
        Me.TextBoxTXT.Multiline = True
        Me.TextBoxTXT.Name = "TextBoxTXT"
        Me.TextBoxTXT.Size = New System.Drawing.Size(580, 537)
        Me.TextBoxTXT.TabIndex = 305
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(113, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 13)
        Me.Label3.TabIndex = 330
        Me.Label3.Text = "Aqui solo salen las categoría no incluidas"
        '
        'Funciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1104, 646)
        Me.Controls.Add(Me.TextBoxTXT)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewFun)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Funciones"
        Me.Text = "Funciones"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxasignar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2BTLIB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewFun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridViewFun As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TextBoxTXT As TextBox
    Friend WithEvents PictureBox2BTLIB As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxCodCat As TextBox
    Friend WithEvents PictureBoxasignar As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ComboBoxCat As ComboBox
    Friend WithEvents Label3 As Label
End Class
