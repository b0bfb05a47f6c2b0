<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerImagenAG2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerImagenAG2))
        Me.PictureBoxverimgag2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBoxverimgag2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxverimgag2
        '
        Me.PictureBoxverimgag2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxverimgag2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxverimgag2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxverimgag2.Name = "PictureBoxverimgag2"
        Me.PictureBoxverimgag2.Size = New System.Drawing.Size(610, 484)
        Me.PictureBoxverimgag2.TabIndex = 1
        Me.PictureBoxverimgag2.TabStop = False
        '
        'VerImagenAG2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 484)
        Me.Controls.Add(Me.PictureBoxverimgag2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerImagenAG2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ver Imagen Traza"
        CType(Me.PictureBoxverimgag2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBoxverimgag2 As PictureBox
End Class
