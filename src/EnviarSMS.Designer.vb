<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnviarSMS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnviarSMS))
        Me.TextBoxsmstel = New System.Windows.Forms.TextBox()
        Me.TextBoxsmsTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxdATsms = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxsmstel
        '
        Me.TextBoxsmstel.Location = New System.Drawing.Point(26, 77)
        Me.TextBoxsmstel.Name = "TextBoxsmstel"
        Me.TextBoxsmstel.Size = New System.Drawing.Size(158, 20)
        Me.TextBoxsmstel.TabIndex = 0
        '
        'TextBoxsmsTxt
        '
        Me.TextBoxsmsTxt.Location = New System.Drawing.Point(26, 126)
        Me.TextBoxsmsTxt.MaxLength = 160
        Me.TextBoxsmsTxt.Multiline = True
        Me.TextBoxsmsTxt.Name = "TextBoxsmsTxt"
        Me.TextBoxsmsTxt.Size = New System.Drawing.Size(294, 46)
        Me.TextBoxsmsTxt.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Telefono"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Mensaje"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(348, 139)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 33)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "ENVIAR"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 31)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ENVIO SMS"
        '
        'TextBoxdATsms
        '
        Me.TextBoxdATsms.Location = New System.Drawing.Point(316, 29)
        Me.TextBoxdATsms.Name = "TextBoxdATsms"
        Me.TextBoxdATsms.Size = New System.Drawing.Size(125, 20)
        Me.TextBoxdATsms.TabIndex = 6
        Me.TextBoxdATsms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(447, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Guardar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'EnviarSMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(537, 213)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBoxdATsms)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxsmsTxt)
        Me.Controls.Add(Me.TextBoxsmstel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EnviarSMS"
        Me.Text = "Enviar SMS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxsmstel As TextBox
    Friend WithEvents TextBoxsmsTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxdATsms As TextBox
    Friend WithEvents Button2 As Button
End Class
