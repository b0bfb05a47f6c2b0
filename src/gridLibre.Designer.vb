<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class gridlibre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gridlibre))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Labelcuaño = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Labelcumes = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBoxañocu = New System.Windows.Forms.ComboBox()
        Me.ComboBoxmescu = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxCuDisp = New System.Windows.Forms.ComboBox()
        Me.Labelempcu = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanelcu = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelcabcu = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboBoxnuevalinea = New System.Windows.Forms.ComboBox()
        Me.Buttonnuevalinea = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Buttonnuevalinea)
        Me.Panel1.Controls.Add(Me.ComboBoxnuevalinea)
        Me.Panel1.Controls.Add(Me.Labelcuaño)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Labelcumes)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.ComboBoxañocu)
        Me.Panel1.Controls.Add(Me.ComboBoxmescu)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBoxCuDisp)
        Me.Panel1.Controls.Add(Me.Labelempcu)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1388, 86)
        Me.Panel1.TabIndex = 0
        '
        'Labelcuaño
        '
        Me.Labelcuaño.AutoSize = True
        Me.Labelcuaño.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Labelcuaño.ForeColor = System.Drawing.Color.Black
        Me.Labelcuaño.Location = New System.Drawing.Point(584, 51)
        Me.Labelcuaño.Name = "Labelcuaño"
        Me.Labelcuaño.Size = New System.Drawing.Size(67, 18)
        Me.Labelcuaño.TabIndex = 306
        Me.Labelcuaño.Text = "Ninguno"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(533, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 18)
        Me.Label3.TabIndex = 305
        Me.Label3.Text = "Año: "
        '
        'Labelcumes
        '
        Me.Labelcumes.AutoSize = True
        Me.Labelcumes.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Labelcumes.ForeColor = System.Drawing.Color.Black
        Me.Labelcumes.Location = New System.Drawing.Point(405, 51)
        Me.Labelcumes.Name = "Labelcumes"
        Me.Labelcumes.Size = New System.Drawing.Size(67, 18)
        Me.Labelcumes.TabIndex = 304
        Me.Labelcumes.Text = "Ninguno"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(352, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 18)
        Me.Label1.TabIndex = 303
        Me.Label1.Text = "Mes: "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(228, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 18)
        Me.Label6.TabIndex = 300
        Me.Label6.Text = "Año"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 18)
        Me.Label7.TabIndex = 299
        Me.Label7.Text = "Mes"
        '
        'ComboBoxañocu
        '
        Me.ComboBoxañocu.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxañocu.FormattingEnabled = True
        Me.ComboBoxañocu.Location = New System.Drawing.Point(269, 7)
        Me.ComboBoxañocu.Name = "ComboBoxañocu"
        Me.ComboBoxañocu.Size = New System.Drawing.Size(94, 25)
        Me.ComboBoxañocu.TabIndex = 298
        '
        'ComboBoxmescu
        '
        Me.ComboBoxmescu.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxmescu.FormattingEnabled = True
        Me.ComboBoxmescu.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBoxmescu.Location = New System.Drawing.Point(55, 7)
        Me.ComboBoxmescu.Name = "ComboBoxmescu"
        Me.ComboBoxmescu.Size = New System.Drawing.Size(167, 25)
        Me.ComboBoxmescu.TabIndex = 297
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(471, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(174, 18)
        Me.Label5.TabIndex = 296
        Me.Label5.Text = "Cuadrantes disponibles"
        '
        'ComboBoxCuDisp
        '
        Me.ComboBoxCuDisp.FormattingEnabled = True
        Me.ComboBoxCuDisp.Location = New System.Drawing.Point(651, 10)
        Me.ComboBoxCuDisp.Name = "ComboBoxCuDisp"
        Me.ComboBoxCuDisp.Size = New System.Drawing.Size(262, 21)
        Me.ComboBoxCuDisp.TabIndex = 295
        '
        'Labelempcu
        '
        Me.Labelempcu.AutoSize = True
        Me.Labelempcu.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Labelempcu.ForeColor = System.Drawing.Color.Black
        Me.Labelempcu.Location = New System.Drawing.Point(77, 51)
        Me.Labelempcu.Name = "Labelempcu"
        Me.Labelempcu.Size = New System.Drawing.Size(156, 18)
        Me.Labelempcu.TabIndex = 294
        Me.Labelempcu.Text = "Ninguno seleccinado"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(9, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 18)
        Me.Label4.TabIndex = 293
        Me.Label4.Text = "Cliente:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1211, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(177, 86)
        Me.Panel3.TabIndex = 292
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 697)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1388, 10)
        Me.Panel2.TabIndex = 2
        '
        'FlowLayoutPanelcu
        '
        Me.FlowLayoutPanelcu.AutoScroll = True
        Me.FlowLayoutPanelcu.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.FlowLayoutPanelcu.Location = New System.Drawing.Point(0, 136)
        Me.FlowLayoutPanelcu.Name = "FlowLayoutPanelcu"
        Me.FlowLayoutPanelcu.Size = New System.Drawing.Size(1458, 564)
        Me.FlowLayoutPanelcu.TabIndex = 3
        '
        'FlowLayoutPanelcabcu
        '
        Me.FlowLayoutPanelcabcu.Location = New System.Drawing.Point(0, 85)
        Me.FlowLayoutPanelcabcu.Name = "FlowLayoutPanelcabcu"
        Me.FlowLayoutPanelcabcu.Size = New System.Drawing.Size(1458, 51)
        Me.FlowLayoutPanelcabcu.TabIndex = 4
        '
        'ComboBoxnuevalinea
        '
        Me.ComboBoxnuevalinea.FormattingEnabled = True
        Me.ComboBoxnuevalinea.Location = New System.Drawing.Point(1030, 9)
        Me.ComboBoxnuevalinea.Name = "ComboBoxnuevalinea"
        Me.ComboBoxnuevalinea.Size = New System.Drawing.Size(144, 21)
        Me.ComboBoxnuevalinea.TabIndex = 307
        '
        'Buttonnuevalinea
        '
        Me.Buttonnuevalinea.BackColor = System.Drawing.Color.Transparent
        Me.Buttonnuevalinea.BackgroundImage = My.Resources.Resources.BTNNEGROlin
        Me.Buttonnuevalinea.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonnuevalinea.FlatAppearance.BorderSize = 0
        Me.Buttonnuevalinea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonnuevalinea.Location = New System.Drawing.Point(1093, 36)
        Me.Buttonnuevalinea.Name = "Buttonnuevalinea"
        Me.Buttonnuevalinea.Size = New System.Drawing.Size(81, 26)
        Me.Buttonnuevalinea.TabIndex = 308
        Me.Buttonnuevalinea.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(369, 7)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(81, 26)
        Me.Button4.TabIndex = 302
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImage = My.Resources.Resources.BTNNEGROMostrar
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(930, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(81, 26)
        Me.Button3.TabIndex = 301
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(40, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 287
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(40, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 291
        Me.Button2.UseVisualStyleBackColor = False
        '
        'gridlibre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1388, 707)
        Me.Controls.Add(Me.FlowLayoutPanelcabcu)
        Me.Controls.Add(Me.FlowLayoutPanelcu)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "gridlibre"
        Me.Text = "Turnos"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents FlowLayoutPanelcu As FlowLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents FlowLayoutPanelcabcu As FlowLayoutPanel
    Friend WithEvents Labelempcu As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBoxCuDisp As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBoxañocu As ComboBox
    Friend WithEvents ComboBoxmescu As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Labelcuaño As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Labelcumes As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxnuevalinea As ComboBox
    Friend WithEvents Buttonnuevalinea As Button
End Class
