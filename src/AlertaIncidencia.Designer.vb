<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlertaIncidencia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlertaIncidencia))
        Me.DataGridView1ALIN = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1ALIN = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1ALIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1ALIN
        '
        Me.DataGridView1ALIN.AllowUserToAddRows = False
        Me.DataGridView1ALIN.AllowUserToDeleteRows = False
        Me.DataGridView1ALIN.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1ALIN.BackgroundColor = System.Drawing.Color.IndianRed
        Me.DataGridView1ALIN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1ALIN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1ALIN.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView1ALIN.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1ALIN.Name = "DataGridView1ALIN"
        Me.DataGridView1ALIN.ReadOnly = True
        Me.DataGridView1ALIN.RowHeadersWidth = 5
        Me.DataGridView1ALIN.Size = New System.Drawing.Size(905, 150)
        Me.DataGridView1ALIN.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button1ALIN)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 182)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(905, 45)
        Me.Panel1.TabIndex = 62
        '
        'Button1ALIN
        '
        Me.Button1ALIN.AutoSize = True
        Me.Button1ALIN.BackColor = System.Drawing.Color.LightGray
        Me.Button1ALIN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1ALIN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1ALIN.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1ALIN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ALIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1ALIN.ForeColor = System.Drawing.Color.Black
        Me.Button1ALIN.Location = New System.Drawing.Point(799, 0)
        Me.Button1ALIN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1ALIN.Name = "Button1ALIN"
        Me.Button1ALIN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Button1ALIN.Size = New System.Drawing.Size(106, 45)
        Me.Button1ALIN.TabIndex = 44
        Me.Button1ALIN.Text = "SALIR"
        Me.Button1ALIN.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(336, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 23)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "¡¡ ALERTA INCIDENCIA !!"
        '
        'AlertaIncidencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.IndianRed
        Me.ClientSize = New System.Drawing.Size(905, 227)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGridView1ALIN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AlertaIncidencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alerta Incidencia"
        Me.TopMost = True
        CType(Me.DataGridView1ALIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1ALIN As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1ALIN As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
End Class
