<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlExcepciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlExcepciones))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewEx = New System.Windows.Forms.DataGridView()
        Me.Buttonbex = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxtraex = New System.Windows.Forms.TextBox()
        Me.Buttonelme = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridViewEx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBoxtraex)
        Me.Panel1.Controls.Add(Me.Buttonbex)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1251, 65)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 65)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 498)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1241, 65)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 498)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Buttonelme)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(8, 512)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1233, 51)
        Me.Panel4.TabIndex = 3
        '
        'DataGridViewEx
        '
        Me.DataGridViewEx.AllowUserToAddRows = False
        Me.DataGridViewEx.AllowUserToDeleteRows = False
        Me.DataGridViewEx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewEx.Location = New System.Drawing.Point(8, 65)
        Me.DataGridViewEx.Name = "DataGridViewEx"
        Me.DataGridViewEx.Size = New System.Drawing.Size(1233, 447)
        Me.DataGridViewEx.TabIndex = 4
        '
        'Buttonbex
        '
        Me.Buttonbex.BackColor = System.Drawing.Color.Transparent
        Me.Buttonbex.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Buttonbex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonbex.FlatAppearance.BorderSize = 0
        Me.Buttonbex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonbex.Location = New System.Drawing.Point(154, 12)
        Me.Buttonbex.Name = "Buttonbex"
        Me.Buttonbex.Size = New System.Drawing.Size(110, 40)
        Me.Buttonbex.TabIndex = 246
        Me.Buttonbex.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 248
        Me.Label4.Text = "Trabajador"
        '
        'TextBoxtraex
        '
        Me.TextBoxtraex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtraex.Location = New System.Drawing.Point(76, 23)
        Me.TextBoxtraex.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtraex.Name = "TextBoxtraex"
        Me.TextBoxtraex.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxtraex.TabIndex = 247
        '
        'Buttonelme
        '
        Me.Buttonelme.BackColor = System.Drawing.Color.Transparent
        Me.Buttonelme.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.Buttonelme.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonelme.FlatAppearance.BorderSize = 0
        Me.Buttonelme.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonelme.Location = New System.Drawing.Point(1120, 6)
        Me.Buttonelme.Name = "Buttonelme"
        Me.Buttonelme.Size = New System.Drawing.Size(110, 40)
        Me.Buttonelme.TabIndex = 247
        Me.Buttonelme.UseVisualStyleBackColor = False
        '
        'ControlExcepciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1251, 563)
        Me.Controls.Add(Me.DataGridViewEx)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlExcepciones"
        Me.Text = "ControlExcepciones"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.DataGridViewEx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridViewEx As DataGridView
    Friend WithEvents Buttonbex As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxtraex As TextBox
    Friend WithEvents Buttonelme As Button
End Class
