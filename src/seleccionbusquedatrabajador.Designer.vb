<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class seleccionbusquedatrabajador
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(seleccionbusquedatrabajador))
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxMisClib = New System.Windows.Forms.CheckBox()
        Me.CheckBox1Libreb = New System.Windows.Forms.CheckBox()
        Me.Button1VPETTSC = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(12, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(301, 24)
        Me.Label29.TabIndex = 231
        Me.Label29.Text = "Selecciona que quieres buscar"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(32, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 328
        Me.Label6.Text = "Que ver"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.CheckBoxMisClib)
        Me.Panel3.Controls.Add(Me.CheckBox1Libreb)
        Me.Panel3.Location = New System.Drawing.Point(30, 61)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(306, 54)
        Me.Panel3.TabIndex = 327
        '
        'CheckBoxMisClib
        '
        Me.CheckBoxMisClib.AutoSize = True
        Me.CheckBoxMisClib.Checked = True
        Me.CheckBoxMisClib.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMisClib.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxMisClib.Name = "CheckBoxMisClib"
        Me.CheckBoxMisClib.Size = New System.Drawing.Size(291, 17)
        Me.CheckBoxMisClib.TabIndex = 234
        Me.CheckBoxMisClib.Text = "TRabajadores con mensuales abiertos o fijo/discontinuo"
        Me.CheckBoxMisClib.UseVisualStyleBackColor = True
        '
        'CheckBox1Libreb
        '
        Me.CheckBox1Libreb.AutoSize = True
        Me.CheckBox1Libreb.Location = New System.Drawing.Point(3, 26)
        Me.CheckBox1Libreb.Name = "CheckBox1Libreb"
        Me.CheckBox1Libreb.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox1Libreb.TabIndex = 305
        Me.CheckBox1Libreb.Text = "Todos los trabajadores"
        Me.CheckBox1Libreb.UseVisualStyleBackColor = True
        '
        'Button1VPETTSC
        '
        Me.Button1VPETTSC.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETTSC.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETTSC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETTSC.FlatAppearance.BorderSize = 0
        Me.Button1VPETTSC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETTSC.Location = New System.Drawing.Point(236, 121)
        Me.Button1VPETTSC.Name = "Button1VPETTSC"
        Me.Button1VPETTSC.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETTSC.TabIndex = 329
        Me.Button1VPETTSC.UseVisualStyleBackColor = False
        '
        'seleccionbusquedatrabajador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(364, 175)
        Me.Controls.Add(Me.Button1VPETTSC)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label29)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "seleccionbusquedatrabajador"
        Me.Text = "Selecciona"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label29 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxMisClib As CheckBox
    Friend WithEvents CheckBox1Libreb As CheckBox
    Friend WithEvents Button1VPETTSC As Button
End Class
