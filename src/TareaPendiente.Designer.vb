<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TareaPendiente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TareaPendiente))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Labeltp1 = New System.Windows.Forms.Label()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(62, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(268, 35)
        Me.Label3.TabIndex = 301
        Me.Label3.Text = "Tareas pendientes"
        '
        'Labeltp1
        '
        Me.Labeltp1.AutoSize = True
        Me.Labeltp1.BackColor = System.Drawing.Color.Transparent
        Me.Labeltp1.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltp1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltp1.Location = New System.Drawing.Point(65, 73)
        Me.Labeltp1.Name = "Labeltp1"
        Me.Labeltp1.Size = New System.Drawing.Size(151, 19)
        Me.Labeltp1.TabIndex = 302
        Me.Labeltp1.Text = "Tareas pendientes"
        '
        'Buttonagact
        '
        Me.Buttonagact.BackColor = System.Drawing.Color.Transparent
        Me.Buttonagact.BackgroundImage = My.Resources.Resources.BTNNEGRO
        Me.Buttonagact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagact.FlatAppearance.BorderSize = 0
        Me.Buttonagact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonagact.Location = New System.Drawing.Point(130, 122)
        Me.Buttonagact.Name = "Buttonagact"
        Me.Buttonagact.Size = New System.Drawing.Size(121, 43)
        Me.Buttonagact.TabIndex = 304
        Me.Buttonagact.UseVisualStyleBackColor = False
        '
        'TareaPendiente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(396, 187)
        Me.Controls.Add(Me.Buttonagact)
        Me.Controls.Add(Me.Labeltp1)
        Me.Controls.Add(Me.Label3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TareaPendiente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tarea Pendiente"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As Label
    Friend WithEvents Labeltp1 As Label
    Friend WithEvents Buttonagact As Button
End Class
