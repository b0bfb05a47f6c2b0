<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CambiarBBDD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CambiarBBDD))
        Me.Label1bbdd = New System.Windows.Forms.Label()
        Me.Label2bbdd = New System.Windows.Forms.Label()
        Me.Label3bbdd = New System.Windows.Forms.Label()
        Me.PictureBox1bbdd = New System.Windows.Forms.PictureBox()
        Me.ComboBox3emp = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1bbdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1bbdd
        '
        Me.Label1bbdd.AutoSize = True
        Me.Label1bbdd.Location = New System.Drawing.Point(27, 53)
        Me.Label1bbdd.Name = "Label1bbdd"
        Me.Label1bbdd.Size = New System.Drawing.Size(72, 13)
        Me.Label1bbdd.TabIndex = 1
        Me.Label1bbdd.Text = "Nueva BBDD"
        '
        'Label2bbdd
        '
        Me.Label2bbdd.AutoSize = True
        Me.Label2bbdd.Location = New System.Drawing.Point(27, 21)
        Me.Label2bbdd.Name = "Label2bbdd"
        Me.Label2bbdd.Size = New System.Drawing.Size(76, 13)
        Me.Label2bbdd.TabIndex = 2
        Me.Label2bbdd.Text = "BBDD Actual: "
        '
        'Label3bbdd
        '
        Me.Label3bbdd.AutoSize = True
        Me.Label3bbdd.Location = New System.Drawing.Point(109, 21)
        Me.Label3bbdd.Name = "Label3bbdd"
        Me.Label3bbdd.Size = New System.Drawing.Size(10, 13)
        Me.Label3bbdd.TabIndex = 3
        Me.Label3bbdd.Text = "-"
        '
        'PictureBox1bbdd
        '
        Me.PictureBox1bbdd.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1bbdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1bbdd.Location = New System.Drawing.Point(30, 109)
        Me.PictureBox1bbdd.Name = "PictureBox1bbdd"
        Me.PictureBox1bbdd.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1bbdd.TabIndex = 23
        Me.PictureBox1bbdd.TabStop = False
        '
        'ComboBox3emp
        '
        Me.ComboBox3emp.FormattingEnabled = True
        Me.ComboBox3emp.Items.AddRange(New Object() {"Normal", "Pruebas"})
        Me.ComboBox3emp.Location = New System.Drawing.Point(30, 69)
        Me.ComboBox3emp.Name = "ComboBox3emp"
        Me.ComboBox3emp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3emp.TabIndex = 182
        Me.ComboBox3emp.Text = "Normal"
        '
        'CambiarBBDD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(216, 168)
        Me.Controls.Add(Me.ComboBox3emp)
        Me.Controls.Add(Me.PictureBox1bbdd)
        Me.Controls.Add(Me.Label3bbdd)
        Me.Controls.Add(Me.Label2bbdd)
        Me.Controls.Add(Me.Label1bbdd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CambiarBBDD"
        Me.Text = "CambiarBBDD"
        CType(Me.PictureBox1bbdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1bbdd As Label
    Friend WithEvents Label2bbdd As Label
    Friend WithEvents Label3bbdd As Label
    Friend WithEvents PictureBox1bbdd As PictureBox
    Friend WithEvents ComboBox3emp As ComboBox
End Class
