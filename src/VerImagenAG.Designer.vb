<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerImagenAG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerImagenAG))
        Me.PictureBoxverimgag = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBoxverimgag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxverimgag
        '
        Me.PictureBoxverimgag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxverimgag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxverimgag.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxverimgag.Name = "PictureBoxverimgag"
        Me.PictureBoxverimgag.Size = New System.Drawing.Size(615, 491)
        Me.PictureBoxverimgag.TabIndex = 0
        Me.PictureBoxverimgag.TabStop = False
        '
        'VerImagenAG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 491)
        Me.Controls.Add(Me.PictureBoxverimgag)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerImagenAG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ver Imagen Tarea"
        CType(Me.PictureBoxverimgag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBoxverimgag As PictureBox
End Class
