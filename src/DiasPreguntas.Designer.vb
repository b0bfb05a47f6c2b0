<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiasPreguntas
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePickerDpreg = New System.Windows.Forms.DateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBoxqdis = New System.Windows.Forms.PictureBox()
        Me.PictureBoxadia = New System.Windows.Forms.PictureBox()
        Me.DataGridViewDPreg = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxqdis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxadia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewDPreg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(289, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(204, 20)
        Me.Panel1.TabIndex = 5
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label44.Location = New System.Drawing.Point(3, 370)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(280, 23)
        Me.Label44.TabIndex = 310
        Me.Label44.Text = "Control dias de las preguntas"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.PictureBoxqdis)
        Me.Panel2.Controls.Add(Me.PictureBoxadia)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePickerDpreg)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(289, 396)
        Me.Panel2.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "Dia"
        '
        'DateTimePickerDpreg
        '
        Me.DateTimePickerDpreg.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDpreg.Location = New System.Drawing.Point(25, 43)
        Me.DateTimePickerDpreg.Name = "DateTimePickerDpreg"
        Me.DateTimePickerDpreg.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerDpreg.TabIndex = 241
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(493, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 396)
        Me.Panel4.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 396)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(503, 21)
        Me.Panel3.TabIndex = 7
        '
        'PictureBoxqdis
        '
        Me.PictureBoxqdis.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBoxqdis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxqdis.Location = New System.Drawing.Point(147, 86)
        Me.PictureBoxqdis.Name = "PictureBoxqdis"
        Me.PictureBoxqdis.Size = New System.Drawing.Size(86, 36)
        Me.PictureBoxqdis.TabIndex = 250
        Me.PictureBoxqdis.TabStop = False
        '
        'PictureBoxadia
        '
        Me.PictureBoxadia.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBoxadia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxadia.Location = New System.Drawing.Point(147, 27)
        Me.PictureBoxadia.Name = "PictureBoxadia"
        Me.PictureBoxadia.Size = New System.Drawing.Size(86, 36)
        Me.PictureBoxadia.TabIndex = 249
        Me.PictureBoxadia.TabStop = False
        '
        'DataGridViewDPreg
        '
        Me.DataGridViewDPreg.AllowUserToAddRows = False
        Me.DataGridViewDPreg.AllowUserToDeleteRows = False
        Me.DataGridViewDPreg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewDPreg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewDPreg.EnableHeadersVisualStyles = False
        Me.DataGridViewDPreg.Location = New System.Drawing.Point(289, 20)
        Me.DataGridViewDPreg.Name = "DataGridViewDPreg"
        Me.DataGridViewDPreg.RowHeadersWidth = 25
        Me.DataGridViewDPreg.Size = New System.Drawing.Size(204, 376)
        Me.DataGridViewDPreg.TabIndex = 10
        '
        'DiasPreguntas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 417)
        Me.Controls.Add(Me.DataGridViewDPreg)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "DiasPreguntas"
        Me.Text = "DiasPreguntas"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxqdis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxadia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewDPreg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxqdis As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxadia As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDpreg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewDPreg As System.Windows.Forms.DataGridView
End Class
