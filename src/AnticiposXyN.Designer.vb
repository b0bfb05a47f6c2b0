<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnticiposXyN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnticiposXyN))
        Me.DataGridCCF = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox2CCF = New System.Windows.Forms.PictureBox()
        Me.PictureBox6CCF = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePickerantxn = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        CType(Me.DataGridCCF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6CCF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridCCF
        '
        Me.DataGridCCF.AllowUserToAddRows = False
        Me.DataGridCCF.AllowUserToDeleteRows = False
        Me.DataGridCCF.AllowUserToOrderColumns = True
        Me.DataGridCCF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridCCF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridCCF.EnableHeadersVisualStyles = False
        Me.DataGridCCF.Location = New System.Drawing.Point(13, 141)
        Me.DataGridCCF.Name = "DataGridCCF"
        Me.DataGridCCF.ReadOnly = True
        Me.DataGridCCF.RowHeadersWidth = 20
        Me.DataGridCCF.Size = New System.Drawing.Size(1201, 531)
        Me.DataGridCCF.TabIndex = 159
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 141)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 531)
        Me.Panel3.TabIndex = 156
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(647, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Anticipos, comprueba nomina X que tenga su nomina N"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 672)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1214, 35)
        Me.Panel2.TabIndex = 158
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(13, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(164, 19)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "No tienen nomina N"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(93, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 160
        Me.Label3.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Registros:"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1214, 141)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 566)
        Me.Panel5.TabIndex = 157
        '
        'PictureBox2CCF
        '
        Me.PictureBox2CCF.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2CCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2CCF.Location = New System.Drawing.Point(17, 68)
        Me.PictureBox2CCF.Name = "PictureBox2CCF"
        Me.PictureBox2CCF.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2CCF.TabIndex = 181
        Me.PictureBox2CCF.TabStop = False
        '
        'PictureBox6CCF
        '
        Me.PictureBox6CCF.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6CCF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6CCF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6CCF.Location = New System.Drawing.Point(13, 12)
        Me.PictureBox6CCF.Name = "PictureBox6CCF"
        Me.PictureBox6CCF.Size = New System.Drawing.Size(98, 100)
        Me.PictureBox6CCF.TabIndex = 180
        Me.PictureBox6CCF.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(14, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(198, 15)
        Me.Label17.TabIndex = 122
        Me.Label17.Text = "Desde que fecha quieres buscar anticipos"
        '
        'DateTimePickerantxn
        '
        Me.DateTimePickerantxn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerantxn.Location = New System.Drawing.Point(17, 41)
        Me.DateTimePickerantxn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePickerantxn.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePickerantxn.Name = "DateTimePickerantxn"
        Me.DateTimePickerantxn.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePickerantxn.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.PictureBox2CCF)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.DateTimePickerantxn)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1227, 141)
        Me.Panel1.TabIndex = 155
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1014, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(200, 35)
        Me.Panel4.TabIndex = 121
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.PictureBox6CCF)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(1113, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(114, 141)
        Me.Panel6.TabIndex = 182
        '
        'AnticiposXyN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1227, 707)
        Me.Controls.Add(Me.DataGridCCF)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnticiposXyN"
        Me.Text = "Anticipos X y N"
        CType(Me.DataGridCCF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2CCF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6CCF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridCCF As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox2CCF As PictureBox
    Friend WithEvents PictureBox6CCF As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents DateTimePickerantxn As DateTimePicker
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel6 As Panel
End Class
