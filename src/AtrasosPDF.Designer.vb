<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AtrasosPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AtrasosPDF))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonPago = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxNIFabuscar = New System.Windows.Forms.TextBox()
        Me.Labelatrasoscuantos = New System.Windows.Forms.Label()
        Me.ProgressBarAtrs = New System.Windows.Forms.ProgressBar()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridViewAtras = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewformaAtrasos = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Labelcheque = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewAtras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewformaAtrasos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 579)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1180, 42)
        Me.Panel1.TabIndex = 279
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(225, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de atrasos"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1193, 80)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 541)
        Me.Panel5.TabIndex = 278
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 541)
        Me.Panel3.TabIndex = 277
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Labelcheque)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ButtonPago)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxNIFabuscar)
        Me.Panel2.Controls.Add(Me.Labelatrasoscuantos)
        Me.Panel2.Controls.Add(Me.ProgressBarAtrs)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1206, 80)
        Me.Panel2.TabIndex = 276
        '
        'ButtonPago
        '
        Me.ButtonPago.BackColor = System.Drawing.Color.Transparent
        Me.ButtonPago.BackgroundImage = My.Resources.Resources.BTNNEGROPagado
        Me.ButtonPago.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPago.FlatAppearance.BorderSize = 0
        Me.ButtonPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPago.Location = New System.Drawing.Point(991, 39)
        Me.ButtonPago.Name = "ButtonPago"
        Me.ButtonPago.Size = New System.Drawing.Size(100, 35)
        Me.ButtonPago.TabIndex = 272
        Me.ButtonPago.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(791, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 19)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Enviado a la APP"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(14, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 19)
        Me.Label15.TabIndex = 270
        Me.Label15.Text = "Atrasos"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 20)
        Me.Label2.TabIndex = 269
        Me.Label2.Text = "DNI/NIE"
        '
        'TextBoxNIFabuscar
        '
        Me.TextBoxNIFabuscar.Location = New System.Drawing.Point(95, 19)
        Me.TextBoxNIFabuscar.Name = "TextBoxNIFabuscar"
        Me.TextBoxNIFabuscar.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxNIFabuscar.TabIndex = 268
        '
        'Labelatrasoscuantos
        '
        Me.Labelatrasoscuantos.AutoSize = True
        Me.Labelatrasoscuantos.BackColor = System.Drawing.Color.Transparent
        Me.Labelatrasoscuantos.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelatrasoscuantos.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelatrasoscuantos.Location = New System.Drawing.Point(1118, 9)
        Me.Labelatrasoscuantos.Name = "Labelatrasoscuantos"
        Me.Labelatrasoscuantos.Size = New System.Drawing.Size(28, 29)
        Me.Labelatrasoscuantos.TabIndex = 121
        Me.Labelatrasoscuantos.Text = "0"
        '
        'ProgressBarAtrs
        '
        Me.ProgressBarAtrs.Location = New System.Drawing.Point(616, 12)
        Me.ProgressBarAtrs.Name = "ProgressBarAtrs"
        Me.ProgressBarAtrs.Size = New System.Drawing.Size(475, 23)
        Me.ProgressBarAtrs.TabIndex = 267
        Me.ProgressBarAtrs.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNLARGOedf
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(406, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(177, 35)
        Me.Button2.TabIndex = 266
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(201, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'DataGridViewAtras
        '
        Me.DataGridViewAtras.AllowUserToAddRows = False
        Me.DataGridViewAtras.AllowUserToDeleteRows = False
        Me.DataGridViewAtras.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewAtras.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAtras.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewAtras.EnableHeadersVisualStyles = False
        Me.DataGridViewAtras.Location = New System.Drawing.Point(13, 80)
        Me.DataGridViewAtras.Name = "DataGridViewAtras"
        Me.DataGridViewAtras.ReadOnly = True
        Me.DataGridViewAtras.RowHeadersVisible = False
        Me.DataGridViewAtras.RowHeadersWidth = 5
        Me.DataGridViewAtras.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewAtras.Size = New System.Drawing.Size(749, 499)
        Me.DataGridViewAtras.TabIndex = 282
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(762, 80)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(33, 499)
        Me.Panel4.TabIndex = 283
        '
        'DataGridViewformaAtrasos
        '
        Me.DataGridViewformaAtrasos.AllowUserToAddRows = False
        Me.DataGridViewformaAtrasos.AllowUserToDeleteRows = False
        Me.DataGridViewformaAtrasos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewformaAtrasos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewformaAtrasos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewformaAtrasos.EnableHeadersVisualStyles = False
        Me.DataGridViewformaAtrasos.Location = New System.Drawing.Point(795, 80)
        Me.DataGridViewformaAtrasos.Name = "DataGridViewformaAtrasos"
        Me.DataGridViewformaAtrasos.ReadOnly = True
        Me.DataGridViewformaAtrasos.RowHeadersVisible = False
        Me.DataGridViewformaAtrasos.RowHeadersWidth = 5
        Me.DataGridViewformaAtrasos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewformaAtrasos.Size = New System.Drawing.Size(398, 499)
        Me.DataGridViewformaAtrasos.TabIndex = 284
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(125, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(344, 19)
        Me.Label4.TabIndex = 273
        Me.Label4.Text = "Comprobar que el cheque tiene que ser de:"
        '
        'Labelcheque
        '
        Me.Labelcheque.AutoSize = True
        Me.Labelcheque.BackColor = System.Drawing.Color.Transparent
        Me.Labelcheque.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcheque.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelcheque.Location = New System.Drawing.Point(475, 58)
        Me.Labelcheque.Name = "Labelcheque"
        Me.Labelcheque.Size = New System.Drawing.Size(19, 19)
        Me.Labelcheque.TabIndex = 274
        Me.Labelcheque.Text = "0"
        '
        'AtrasosPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1206, 621)
        Me.Controls.Add(Me.DataGridViewformaAtrasos)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewAtras)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AtrasosPDF"
        Me.Text = "AtrasosPDF"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridViewAtras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewformaAtrasos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Labelatrasoscuantos As Label
    Friend WithEvents ProgressBarAtrs As ProgressBar
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNIFabuscar As TextBox
    Friend WithEvents DataGridViewAtras As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridViewformaAtrasos As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents ButtonPago As Button
    Friend WithEvents Labelcheque As Label
    Friend WithEvents Label4 As Label
End Class
