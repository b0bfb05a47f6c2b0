<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LeerPDF
  Inherits System.Windows.Forms.Form

  'Form  reemplaza a Dispose para limpiar la lista de componentes.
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
    Me.Button1 = New System.Windows.Forms.Button()
    Me.txtFichero = New System.Windows.Forms.TextBox()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
    Me.SuspendLayout()
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(400, 514)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(75, 23)
    Me.Button1.TabIndex = 0
    Me.Button1.Text = "Button1"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'txtFichero
    '
    Me.txtFichero.Location = New System.Drawing.Point(12, 35)
    Me.txtFichero.Multiline = True
    Me.txtFichero.Name = "txtFichero"
    Me.txtFichero.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtFichero.Size = New System.Drawing.Size(589, 450)
    Me.txtFichero.TabIndex = 1
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(321, 503)
    Me.TextBox1.Multiline = True
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.TextBox1.Size = New System.Drawing.Size(58, 61)
    Me.TextBox1.TabIndex = 2
    '
    'RichTextBox1
    '
    Me.RichTextBox1.Location = New System.Drawing.Point(607, 35)
    Me.RichTextBox1.Name = "RichTextBox1"
    Me.RichTextBox1.Size = New System.Drawing.Size(464, 502)
    Me.RichTextBox1.TabIndex = 3
    Me.RichTextBox1.Text = ""
    '
    'LeerPDF
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1130, 608)
    Me.Controls.Add(Me.RichTextBox1)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.txtFichero)
    Me.Controls.Add(Me.Button1)
    Me.Name = "LeerPDF"
    Me.Text = "LeerPDF"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents txtFichero As System.Windows.Forms.TextBox
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents RichTextBox1 As RichTextBox
End Class
