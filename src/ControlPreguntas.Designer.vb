<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class controlpreguntas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(controlpreguntas))
        Me.Panelemb1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxcomentariop = New System.Windows.Forms.CheckBox()
        Me.CheckBoxdelegacionp = New System.Windows.Forms.CheckBox()
        Me.CheckBoxempresap = New System.Windows.Forms.CheckBox()
        Me.CheckBoxvaloracionp = New System.Windows.Forms.CheckBox()
        Me.CheckBoXusuariop = New System.Windows.Forms.CheckBox()
        Me.CheckBoxClientep = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewPreg = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridViewcpre = New System.Windows.Forms.DataGridView()
        Me.Panelemb1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridViewPreg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewcpre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panelemb1
        '
        Me.Panelemb1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panelemb1.Controls.Add(Me.Panel5)
        Me.Panelemb1.Controls.Add(Me.Buttonagact)
        Me.Panelemb1.Controls.Add(Me.Label25)
        Me.Panelemb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panelemb1.Location = New System.Drawing.Point(10, 0)
        Me.Panelemb1.Name = "Panelemb1"
        Me.Panelemb1.Size = New System.Drawing.Size(1124, 120)
        Me.Panelemb1.TabIndex = 8
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.CheckBoxcomentariop)
        Me.Panel5.Controls.Add(Me.CheckBoxdelegacionp)
        Me.Panel5.Controls.Add(Me.CheckBoxempresap)
        Me.Panel5.Controls.Add(Me.CheckBoxvaloracionp)
        Me.Panel5.Controls.Add(Me.CheckBoXusuariop)
        Me.Panel5.Controls.Add(Me.CheckBoxClientep)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(316, 9)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(551, 96)
        Me.Panel5.TabIndex = 305
        '
        'CheckBoxcomentariop
        '
        Me.CheckBoxcomentariop.AutoSize = True
        Me.CheckBoxcomentariop.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcomentariop.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxcomentariop.Location = New System.Drawing.Point(161, 34)
        Me.CheckBoxcomentariop.Name = "CheckBoxcomentariop"
        Me.CheckBoxcomentariop.Size = New System.Drawing.Size(118, 25)
        Me.CheckBoxcomentariop.TabIndex = 37
        Me.CheckBoxcomentariop.Text = "Ver Comentarios"
        Me.CheckBoxcomentariop.UseVisualStyleBackColor = True
        '
        'CheckBoxdelegacionp
        '
        Me.CheckBoxdelegacionp.AutoSize = True
        Me.CheckBoxdelegacionp.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxdelegacionp.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxdelegacionp.Location = New System.Drawing.Point(303, 59)
        Me.CheckBoxdelegacionp.Name = "CheckBoxdelegacionp"
        Me.CheckBoxdelegacionp.Size = New System.Drawing.Size(122, 25)
        Me.CheckBoxdelegacionp.TabIndex = 36
        Me.CheckBoxdelegacionp.Text = "Ver la Delegación"
        Me.CheckBoxdelegacionp.UseVisualStyleBackColor = True
        '
        'CheckBoxempresap
        '
        Me.CheckBoxempresap.AutoSize = True
        Me.CheckBoxempresap.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxempresap.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxempresap.Location = New System.Drawing.Point(161, 59)
        Me.CheckBoxempresap.Name = "CheckBoxempresap"
        Me.CheckBoxempresap.Size = New System.Drawing.Size(111, 25)
        Me.CheckBoxempresap.TabIndex = 35
        Me.CheckBoxempresap.Text = "Ver la Empresa"
        Me.CheckBoxempresap.UseVisualStyleBackColor = True
        '
        'CheckBoxvaloracionp
        '
        Me.CheckBoxvaloracionp.AutoSize = True
        Me.CheckBoxvaloracionp.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxvaloracionp.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxvaloracionp.Location = New System.Drawing.Point(303, 34)
        Me.CheckBoxvaloracionp.Name = "CheckBoxvaloracionp"
        Me.CheckBoxvaloracionp.Size = New System.Drawing.Size(120, 25)
        Me.CheckBoxvaloracionp.TabIndex = 33
        Me.CheckBoxvaloracionp.Text = "Ver la Respuesta"
        Me.CheckBoxvaloracionp.UseVisualStyleBackColor = True
        '
        'CheckBoXusuariop
        '
        Me.CheckBoXusuariop.AutoSize = True
        Me.CheckBoXusuariop.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoXusuariop.ForeColor = System.Drawing.Color.Black
        Me.CheckBoXusuariop.Location = New System.Drawing.Point(6, 34)
        Me.CheckBoXusuariop.Name = "CheckBoXusuariop"
        Me.CheckBoXusuariop.Size = New System.Drawing.Size(104, 25)
        Me.CheckBoXusuariop.TabIndex = 32
        Me.CheckBoXusuariop.Text = "Ver el Usuário"
        Me.CheckBoXusuariop.UseVisualStyleBackColor = True
        '
        'CheckBoxClientep
        '
        Me.CheckBoxClientep.AutoSize = True
        Me.CheckBoxClientep.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxClientep.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxClientep.Location = New System.Drawing.Point(6, 59)
        Me.CheckBoxClientep.Name = "CheckBoxClientep"
        Me.CheckBoxClientep.Size = New System.Drawing.Size(103, 25)
        Me.CheckBoxClientep.TabIndex = 31
        Me.CheckBoxClientep.Text = "Ver el Cliente"
        Me.CheckBoxClientep.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courgette", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 27)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Que ver"
        '
        'Buttonagact
        '
        Me.Buttonagact.BackColor = System.Drawing.Color.Transparent
        Me.Buttonagact.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Buttonagact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagact.FlatAppearance.BorderSize = 0
        Me.Buttonagact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonagact.Location = New System.Drawing.Point(905, 70)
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
        Me.Label25.Size = New System.Drawing.Size(266, 29)
        Me.Label25.TabIndex = 302
        Me.Label25.Text = "Control de respuestas"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 662)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1124, 10)
        Me.Panel1.TabIndex = 9
        '
        'DataGridViewPreg
        '
        Me.DataGridViewPreg.AllowUserToAddRows = False
        Me.DataGridViewPreg.AllowUserToDeleteRows = False
        Me.DataGridViewPreg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPreg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPreg.Location = New System.Drawing.Point(10, 0)
        Me.DataGridViewPreg.Name = "DataGridViewPreg"
        Me.DataGridViewPreg.ReadOnly = True
        Me.DataGridViewPreg.RowHeadersVisible = False
        Me.DataGridViewPreg.Size = New System.Drawing.Size(1124, 672)
        Me.DataGridViewPreg.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1134, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 672)
        Me.Panel3.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 672)
        Me.Panel2.TabIndex = 10
        '
        'DataGridViewcpre
        '
        Me.DataGridViewcpre.AllowUserToAddRows = False
        Me.DataGridViewcpre.AllowUserToDeleteRows = False
        Me.DataGridViewcpre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewcpre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewcpre.Location = New System.Drawing.Point(10, 120)
        Me.DataGridViewcpre.Name = "DataGridViewcpre"
        Me.DataGridViewcpre.ReadOnly = True
        Me.DataGridViewcpre.Size = New System.Drawing.Size(1124, 542)
        Me.DataGridViewcpre.TabIndex = 13
        '
        'controlpreguntas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1144, 672)
        Me.Controls.Add(Me.DataGridViewcpre)
        Me.Controls.Add(Me.Panelemb1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGridViewPreg)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "controlpreguntas"
        Me.Text = "Control preguntas"
        Me.Panelemb1.ResumeLayout(False)
        Me.Panelemb1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DataGridViewPreg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewcpre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panelemb1 As System.Windows.Forms.Panel
    Friend WithEvents Buttonagact As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewPreg As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxcomentariop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdelegacionp As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxempresap As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxvaloracionp As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoXusuariop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxClientep As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewcpre As System.Windows.Forms.DataGridView
End Class
