<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class gestionpreguntas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gestionpreguntas))
        Me.Panelemb1 = New System.Windows.Forms.Panel()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBoxaveces = New System.Windows.Forms.CheckBox()
        Me.CheckBoxresn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxress = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TextBoxresp = New System.Windows.Forms.TextBox()
        Me.TextBoxpreg = New System.Windows.Forms.TextBox()
        Me.Buttonapreg = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewPreg = New System.Windows.Forms.DataGridView()
        Me.Panelemb1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewPreg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panelemb1
        '
        Me.Panelemb1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panelemb1.Controls.Add(Me.Buttonagact)
        Me.Panelemb1.Controls.Add(Me.Label25)
        Me.Panelemb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panelemb1.Location = New System.Drawing.Point(0, 0)
        Me.Panelemb1.Name = "Panelemb1"
        Me.Panelemb1.Size = New System.Drawing.Size(876, 54)
        Me.Panelemb1.TabIndex = 3
        '
        'Buttonagact
        '
        Me.Buttonagact.BackColor = System.Drawing.Color.Transparent
        Me.Buttonagact.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Buttonagact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagact.FlatAppearance.BorderSize = 0
        Me.Buttonagact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonagact.Location = New System.Drawing.Point(335, 9)
        Me.Buttonagact.Name = "Buttonagact"
        Me.Buttonagact.Size = New System.Drawing.Size(94, 35)
        Me.Buttonagact.TabIndex = 304
        Me.Buttonagact.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label25.Location = New System.Drawing.Point(12, 9)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(260, 29)
        Me.Label25.TabIndex = 302
        Me.Label25.Text = "Control de preguntas"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.CheckBoxaveces)
        Me.Panel1.Controls.Add(Me.CheckBoxresn)
        Me.Panel1.Controls.Add(Me.CheckBoxress)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label61)
        Me.Panel1.Controls.Add(Me.TextBoxresp)
        Me.Panel1.Controls.Add(Me.TextBoxpreg)
        Me.Panel1.Controls.Add(Me.Buttonapreg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 413)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(876, 84)
        Me.Panel1.TabIndex = 4
        '
        'CheckBoxaveces
        '
        Me.CheckBoxaveces.AutoSize = True
        Me.CheckBoxaveces.Checked = True
        Me.CheckBoxaveces.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxaveces.Location = New System.Drawing.Point(709, 63)
        Me.CheckBoxaveces.Name = "CheckBoxaveces"
        Me.CheckBoxaveces.Size = New System.Drawing.Size(65, 17)
        Me.CheckBoxaveces.TabIndex = 349
        Me.CheckBoxaveces.Text = "A veces"
        Me.CheckBoxaveces.UseVisualStyleBackColor = True
        '
        'CheckBoxresn
        '
        Me.CheckBoxresn.AutoSize = True
        Me.CheckBoxresn.Location = New System.Drawing.Point(709, 40)
        Me.CheckBoxresn.Name = "CheckBoxresn"
        Me.CheckBoxresn.Size = New System.Drawing.Size(40, 17)
        Me.CheckBoxresn.TabIndex = 348
        Me.CheckBoxresn.Text = "No"
        Me.CheckBoxresn.UseVisualStyleBackColor = True
        '
        'CheckBoxress
        '
        Me.CheckBoxress.AutoSize = True
        Me.CheckBoxress.Location = New System.Drawing.Point(709, 17)
        Me.CheckBoxress.Name = "CheckBoxress"
        Me.CheckBoxress.Size = New System.Drawing.Size(35, 17)
        Me.CheckBoxress.TabIndex = 347
        Me.CheckBoxress.Text = "Si"
        Me.CheckBoxress.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(418, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 346
        Me.Label1.Text = "Respuesta"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(6, 17)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(134, 19)
        Me.Label61.TabIndex = 345
        Me.Label61.Text = "Nueva pregunta"
        '
        'TextBoxresp
        '
        Me.TextBoxresp.Location = New System.Drawing.Point(422, 39)
        Me.TextBoxresp.Name = "TextBoxresp"
        Me.TextBoxresp.Size = New System.Drawing.Size(274, 20)
        Me.TextBoxresp.TabIndex = 338
        '
        'TextBoxpreg
        '
        Me.TextBoxpreg.Location = New System.Drawing.Point(10, 39)
        Me.TextBoxpreg.Name = "TextBoxpreg"
        Me.TextBoxpreg.Size = New System.Drawing.Size(406, 20)
        Me.TextBoxpreg.TabIndex = 337
        '
        'Buttonapreg
        '
        Me.Buttonapreg.BackColor = System.Drawing.Color.Transparent
        Me.Buttonapreg.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Buttonapreg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonapreg.FlatAppearance.BorderSize = 0
        Me.Buttonapreg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonapreg.Location = New System.Drawing.Point(779, 10)
        Me.Buttonapreg.Name = "Buttonapreg"
        Me.Buttonapreg.Size = New System.Drawing.Size(94, 35)
        Me.Buttonapreg.TabIndex = 336
        Me.Buttonapreg.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 54)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 359)
        Me.Panel2.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(866, 54)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 359)
        Me.Panel3.TabIndex = 6
        '
        'DataGridViewPreg
        '
        Me.DataGridViewPreg.AllowUserToAddRows = False
        Me.DataGridViewPreg.AllowUserToDeleteRows = False
        Me.DataGridViewPreg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPreg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPreg.Location = New System.Drawing.Point(10, 54)
        Me.DataGridViewPreg.Name = "DataGridViewPreg"
        Me.DataGridViewPreg.ReadOnly = True
        Me.DataGridViewPreg.RowHeadersVisible = False
        Me.DataGridViewPreg.Size = New System.Drawing.Size(856, 359)
        Me.DataGridViewPreg.TabIndex = 7
        '
        'gestionpreguntas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 497)
        Me.Controls.Add(Me.DataGridViewPreg)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panelemb1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "gestionpreguntas"
        Me.Text = "Gestión preguntas"
        Me.Panelemb1.ResumeLayout(False)
        Me.Panelemb1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewPreg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panelemb1 As Panel
    Friend WithEvents Buttonagact As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TextBoxpreg As TextBox
    Friend WithEvents Buttonapreg As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridViewPreg As DataGridView
    Friend WithEvents TextBoxresp As TextBox
    Friend WithEvents CheckBoxaveces As CheckBox
    Friend WithEvents CheckBoxresn As CheckBox
    Friend WithEvents CheckBoxress As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label61 As Label
End Class
