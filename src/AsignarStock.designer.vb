<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AsignarStock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AsignarStock))
        Me.DataGridViewSKEtra = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxSKACant = New System.Windows.Forms.TextBox()
        Me.PictureBoxSKAELM = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridSKASig = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LabelSKAgtra = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelPrecio0 = New System.Windows.Forms.Label()
        Me.TextBoxPrecio0 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBoxASDEV = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridViewSKEtra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBoxSKAELM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridSKASig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewSKEtra
        '
        Me.DataGridViewSKEtra.AllowUserToAddRows = False
        Me.DataGridViewSKEtra.AllowUserToDeleteRows = False
        Me.DataGridViewSKEtra.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewSKEtra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSKEtra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSKEtra.EnableHeadersVisualStyles = False
        Me.DataGridViewSKEtra.Location = New System.Drawing.Point(768, 39)
        Me.DataGridViewSKEtra.Name = "DataGridViewSKEtra"
        Me.DataGridViewSKEtra.RowHeadersWidth = 25
        Me.DataGridViewSKEtra.Size = New System.Drawing.Size(417, 430)
        Me.DataGridViewSKEtra.TabIndex = 328
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.TextBoxSKACant)
        Me.Panel7.Controls.Add(Me.PictureBoxSKAELM)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(680, 39)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(88, 430)
        Me.Panel7.TabIndex = 327
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 19)
        Me.Label1.TabIndex = 291
        Me.Label1.Text = "Precio"
        '
        'TextBoxSKACant
        '
        Me.TextBoxSKACant.Location = New System.Drawing.Point(6, 41)
        Me.TextBoxSKACant.Name = "TextBoxSKACant"
        Me.TextBoxSKACant.Size = New System.Drawing.Size(76, 20)
        Me.TextBoxSKACant.TabIndex = 8
        Me.TextBoxSKACant.Text = "0"
        Me.TextBoxSKACant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBoxSKAELM
        '
        Me.PictureBoxSKAELM.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBoxSKAELM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxSKAELM.Location = New System.Drawing.Point(0, 207)
        Me.PictureBoxSKAELM.Name = "PictureBoxSKAELM"
        Me.PictureBoxSKAELM.Size = New System.Drawing.Size(86, 36)
        Me.PictureBoxSKAELM.TabIndex = 7
        Me.PictureBoxSKAELM.TabStop = False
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
        'DataGridSKASig
        '
        Me.DataGridSKASig.AllowUserToAddRows = False
        Me.DataGridSKASig.AllowUserToDeleteRows = False
        Me.DataGridSKASig.BackgroundColor = System.Drawing.Color.White
        Me.DataGridSKASig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridSKASig.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridSKASig.EnableHeadersVisualStyles = False
        Me.DataGridSKASig.Location = New System.Drawing.Point(0, 39)
        Me.DataGridSKASig.Name = "DataGridSKASig"
        Me.DataGridSKASig.RowHeadersWidth = 25
        Me.DataGridSKASig.Size = New System.Drawing.Size(680, 430)
        Me.DataGridSKASig.TabIndex = 326
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Controls.Add(Me.LabelSKAgtra)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1185, 39)
        Me.Panel4.TabIndex = 325
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(768, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(417, 39)
        Me.Panel2.TabIndex = 292
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(3, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 19)
        Me.Label17.TabIndex = 290
        Me.Label17.Text = "Prendas asignadas"
        '
        'LabelSKAgtra
        '
        Me.LabelSKAgtra.AutoSize = True
        Me.LabelSKAgtra.BackColor = System.Drawing.Color.Transparent
        Me.LabelSKAgtra.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSKAgtra.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelSKAgtra.Location = New System.Drawing.Point(109, 6)
        Me.LabelSKAgtra.Name = "LabelSKAgtra"
        Me.LabelSKAgtra.Size = New System.Drawing.Size(76, 19)
        Me.LabelSKAgtra.TabIndex = 291
        Me.LabelSKAgtra.Text = "Ninguno"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(-1, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 19)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Trabajador: "
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.CheckBoxASDEV)
        Me.Panel1.Controls.Add(Me.LabelPrecio0)
        Me.Panel1.Controls.Add(Me.TextBoxPrecio0)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 469)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1185, 62)
        Me.Panel1.TabIndex = 324
        '
        'LabelPrecio0
        '
        Me.LabelPrecio0.AutoSize = True
        Me.LabelPrecio0.BackColor = System.Drawing.Color.Transparent
        Me.LabelPrecio0.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPrecio0.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelPrecio0.Location = New System.Drawing.Point(4, 34)
        Me.LabelPrecio0.Name = "LabelPrecio0"
        Me.LabelPrecio0.Size = New System.Drawing.Size(187, 19)
        Me.LabelPrecio0.TabIndex = 293
        Me.LabelPrecio0.Text = "¿porqué el precio es 0?"
        '
        'TextBoxPrecio0
        '
        Me.TextBoxPrecio0.Location = New System.Drawing.Point(197, 33)
        Me.TextBoxPrecio0.Name = "TextBoxPrecio0"
        Me.TextBoxPrecio0.Size = New System.Drawing.Size(483, 20)
        Me.TextBoxPrecio0.TabIndex = 292
        Me.TextBoxPrecio0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOedf
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(775, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(231, 44)
        Me.PictureBox1.TabIndex = 283
        Me.PictureBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(297, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Asignación de uniformes"
        '
        'CheckBoxASDEV
        '
        Me.CheckBoxASDEV.AutoSize = True
        Me.CheckBoxASDEV.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxASDEV.Location = New System.Drawing.Point(319, 10)
        Me.CheckBoxASDEV.Name = "CheckBoxASDEV"
        Me.CheckBoxASDEV.Size = New System.Drawing.Size(445, 20)
        Me.CheckBoxASDEV.TabIndex = 294
        Me.CheckBoxASDEV.Text = "Devolver uniforme (poner la cantidad en negativo, con un - delante)"
        Me.CheckBoxASDEV.UseVisualStyleBackColor = True
        '
        'AsignarStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1185, 531)
        Me.Controls.Add(Me.DataGridViewSKEtra)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridSKASig)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AsignarStock"
        Me.Text = "Asignar Stock"
        CType(Me.DataGridViewSKEtra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBoxSKAELM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridSKASig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewSKEtra As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBoxSKAELM As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents DataGridSKASig As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents LabelSKAgtra As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxSKACant As TextBox
    Friend WithEvents LabelPrecio0 As Label
    Friend WithEvents TextBoxPrecio0 As TextBox
    Friend WithEvents CheckBoxASDEV As CheckBox
End Class
