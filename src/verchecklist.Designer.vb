<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class verchecklist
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox8PP = New System.Windows.Forms.TextBox()
        Me.TextBox11PP = New System.Windows.Forms.TextBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBCCentro = New System.Windows.Forms.ComboBox()
        Me.CBCEmpresa = New System.Windows.Forms.ComboBox()
        Me.Lbccentro = New System.Windows.Forms.Label()
        Me.LblEmpresa = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DGChecklist = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DGChkvista = New System.Windows.Forms.DataGridView()
        Me.Butbuschk = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.DGChecklist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGChkvista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 596)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1006, 8)
        Me.Panel2.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBox8PP)
        Me.Panel1.Controls.Add(Me.TextBox11PP)
        Me.Panel1.Controls.Add(Me.ListBox3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.CBCCentro)
        Me.Panel1.Controls.Add(Me.CBCEmpresa)
        Me.Panel1.Controls.Add(Me.Lbccentro)
        Me.Panel1.Controls.Add(Me.LblEmpresa)
        Me.Panel1.Controls.Add(Me.Butbuschk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1006, 142)
        Me.Panel1.TabIndex = 2
        '
        'TextBox8PP
        '
        Me.TextBox8PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8PP.Location = New System.Drawing.Point(265, 17)
        Me.TextBox8PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8PP.Name = "TextBox8PP"
        Me.TextBox8PP.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8PP.TabIndex = 268
        '
        'TextBox11PP
        '
        Me.TextBox11PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11PP.Location = New System.Drawing.Point(226, 17)
        Me.TextBox11PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11PP.Name = "TextBox11PP"
        Me.TextBox11PP.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11PP.TabIndex = 267
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(265, 36)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3.TabIndex = 270
        Me.ListBox3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(261, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 269
        Me.Label2.Text = "Cliente"
        '
        'CBCCentro
        '
        Me.CBCCentro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCCentro.FormattingEnabled = True
        Me.CBCCentro.Location = New System.Drawing.Point(91, 56)
        Me.CBCCentro.Name = "CBCCentro"
        Me.CBCCentro.Size = New System.Drawing.Size(121, 21)
        Me.CBCCentro.TabIndex = 4
        Me.CBCCentro.Visible = False
        '
        'CBCEmpresa
        '
        Me.CBCEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCEmpresa.FormattingEnabled = True
        Me.CBCEmpresa.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.CBCEmpresa.Location = New System.Drawing.Point(91, 18)
        Me.CBCEmpresa.Name = "CBCEmpresa"
        Me.CBCEmpresa.Size = New System.Drawing.Size(121, 21)
        Me.CBCEmpresa.TabIndex = 3
        '
        'Lbccentro
        '
        Me.Lbccentro.AutoSize = True
        Me.Lbccentro.Location = New System.Drawing.Point(16, 56)
        Me.Lbccentro.Name = "Lbccentro"
        Me.Lbccentro.Size = New System.Drawing.Size(44, 13)
        Me.Lbccentro.TabIndex = 2
        Me.Lbccentro.Text = "Centro: "
        '
        'LblEmpresa
        '
        Me.LblEmpresa.AutoSize = True
        Me.LblEmpresa.Location = New System.Drawing.Point(16, 18)
        Me.LblEmpresa.Name = "LblEmpresa"
        Me.LblEmpresa.Size = New System.Drawing.Size(51, 13)
        Me.LblEmpresa.TabIndex = 1
        Me.LblEmpresa.Text = "Empresa:"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 142)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(8, 454)
        Me.Panel3.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(998, 142)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(8, 454)
        Me.Panel4.TabIndex = 4
        '
        'DGChecklist
        '
        Me.DGChecklist.AllowUserToAddRows = False
        Me.DGChecklist.AllowUserToDeleteRows = False
        Me.DGChecklist.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGChecklist.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGChecklist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGChecklist.Dock = System.Windows.Forms.DockStyle.Left
        Me.DGChecklist.Location = New System.Drawing.Point(8, 142)
        Me.DGChecklist.Name = "DGChecklist"
        Me.DGChecklist.ReadOnly = True
        Me.DGChecklist.Size = New System.Drawing.Size(452, 454)
        Me.DGChecklist.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(460, 142)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(10, 454)
        Me.Panel5.TabIndex = 6
        '
        'DGChkvista
        '
        Me.DGChkvista.AllowUserToAddRows = False
        Me.DGChkvista.AllowUserToDeleteRows = False
        Me.DGChkvista.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGChkvista.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGChkvista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGChkvista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGChkvista.Location = New System.Drawing.Point(470, 142)
        Me.DGChkvista.Name = "DGChkvista"
        Me.DGChkvista.ReadOnly = True
        Me.DGChkvista.Size = New System.Drawing.Size(528, 454)
        Me.DGChkvista.TabIndex = 7
        '
        'Butbuschk
        '
        Me.Butbuschk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butbuschk.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Butbuschk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Butbuschk.Location = New System.Drawing.Point(849, 18)
        Me.Butbuschk.Name = "Butbuschk"
        Me.Butbuschk.Size = New System.Drawing.Size(145, 51)
        Me.Butbuschk.TabIndex = 0
        Me.Butbuschk.UseVisualStyleBackColor = True
        '
        'verchecklist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1006, 604)
        Me.Controls.Add(Me.DGChkvista)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.DGChecklist)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "verchecklist"
        Me.Text = "verchecklist"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGChecklist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGChkvista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DGChecklist As DataGridView
    Friend WithEvents Lbccentro As Label
    Friend WithEvents LblEmpresa As Label
    Friend WithEvents Butbuschk As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents DGChkvista As DataGridView
    Friend WithEvents CBCCentro As ComboBox
    Friend WithEvents CBCEmpresa As ComboBox
    Friend WithEvents TextBox8PP As TextBox
    Friend WithEvents TextBox11PP As TextBox
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents Label2 As Label
End Class
