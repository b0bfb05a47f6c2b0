<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IngInventario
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TxBObservacion = New System.Windows.Forms.TextBox()
        Me.LblObservacion = New System.Windows.Forms.Label()
        Me.TBCorreo = New System.Windows.Forms.TextBox()
        Me.LBLCorreo = New System.Windows.Forms.Label()
        Me.TBAnydesk = New System.Windows.Forms.TextBox()
        Me.TBEMAI2 = New System.Windows.Forms.TextBox()
        Me.TBEMAI1 = New System.Windows.Forms.TextBox()
        Me.CBCapacidad = New System.Windows.Forms.ComboBox()
        Me.CBVersion = New System.Windows.Forms.ComboBox()
        Me.CBSisOper = New System.Windows.Forms.ComboBox()
        Me.CBModelo = New System.Windows.Forms.ComboBox()
        Me.CBMarca = New System.Windows.Forms.ComboBox()
        Me.LabelAnydesk = New System.Windows.Forms.Label()
        Me.LabeleMAI2 = New System.Windows.Forms.Label()
        Me.LabelEMAI1 = New System.Windows.Forms.Label()
        Me.LblCapacidad = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LblSisOperat = New System.Windows.Forms.Label()
        Me.LblModelo = New System.Windows.Forms.Label()
        Me.LabelMarca = New System.Windows.Forms.Label()
        Me.CBAccesorio = New System.Windows.Forms.ComboBox()
        Me.LblAccesorio = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButAñadir = New System.Windows.Forms.Button()
        Me.DGVerIngresarInventario = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DGVerIngresarInventario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 537)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 11)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TxBObservacion)
        Me.Panel2.Controls.Add(Me.LblObservacion)
        Me.Panel2.Controls.Add(Me.TBCorreo)
        Me.Panel2.Controls.Add(Me.LBLCorreo)
        Me.Panel2.Controls.Add(Me.TBAnydesk)
        Me.Panel2.Controls.Add(Me.TBEMAI2)
        Me.Panel2.Controls.Add(Me.TBEMAI1)
        Me.Panel2.Controls.Add(Me.CBCapacidad)
        Me.Panel2.Controls.Add(Me.CBVersion)
        Me.Panel2.Controls.Add(Me.CBSisOper)
        Me.Panel2.Controls.Add(Me.CBModelo)
        Me.Panel2.Controls.Add(Me.CBMarca)
        Me.Panel2.Controls.Add(Me.LabelAnydesk)
        Me.Panel2.Controls.Add(Me.LabeleMAI2)
        Me.Panel2.Controls.Add(Me.LabelEMAI1)
        Me.Panel2.Controls.Add(Me.LblCapacidad)
        Me.Panel2.Controls.Add(Me.LabelVersion)
        Me.Panel2.Controls.Add(Me.LblSisOperat)
        Me.Panel2.Controls.Add(Me.LblModelo)
        Me.Panel2.Controls.Add(Me.LabelMarca)
        Me.Panel2.Controls.Add(Me.CBAccesorio)
        Me.Panel2.Controls.Add(Me.LblAccesorio)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(289, 537)
        Me.Panel2.TabIndex = 1
        '
        'TxBObservacion
        '
        Me.TxBObservacion.Location = New System.Drawing.Point(158, 377)
        Me.TxBObservacion.Name = "TxBObservacion"
        Me.TxBObservacion.Size = New System.Drawing.Size(120, 20)
        Me.TxBObservacion.TabIndex = 30
        Me.TxBObservacion.Visible = False
        '
        'LblObservacion
        '
        Me.LblObservacion.AutoSize = True
        Me.LblObservacion.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.LblObservacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblObservacion.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LblObservacion.Location = New System.Drawing.Point(10, 377)
        Me.LblObservacion.Name = "LblObservacion"
        Me.LblObservacion.Size = New System.Drawing.Size(101, 20)
        Me.LblObservacion.TabIndex = 29
        Me.LblObservacion.Text = "Observación:"
        Me.LblObservacion.Visible = False
        '
        'TBCorreo
        '
        Me.TBCorreo.Location = New System.Drawing.Point(158, 347)
        Me.TBCorreo.Name = "TBCorreo"
        Me.TBCorreo.Size = New System.Drawing.Size(120, 20)
        Me.TBCorreo.TabIndex = 28
        Me.TBCorreo.Visible = False
        '
        'LBLCorreo
        '
        Me.LBLCorreo.AutoSize = True
        Me.LBLCorreo.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.LBLCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLCorreo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LBLCorreo.Location = New System.Drawing.Point(10, 347)
        Me.LBLCorreo.Name = "LBLCorreo"
        Me.LBLCorreo.Size = New System.Drawing.Size(61, 20)
        Me.LBLCorreo.TabIndex = 27
        Me.LBLCorreo.Text = "Correo:"
        Me.LBLCorreo.Visible = False
        '
        'TBAnydesk
        '
        Me.TBAnydesk.Location = New System.Drawing.Point(158, 316)
        Me.TBAnydesk.Name = "TBAnydesk"
        Me.TBAnydesk.Size = New System.Drawing.Size(120, 20)
        Me.TBAnydesk.TabIndex = 26
        Me.TBAnydesk.Visible = False
        '
        'TBEMAI2
        '
        Me.TBEMAI2.Location = New System.Drawing.Point(158, 286)
        Me.TBEMAI2.Name = "TBEMAI2"
        Me.TBEMAI2.Size = New System.Drawing.Size(120, 20)
        Me.TBEMAI2.TabIndex = 25
        Me.TBEMAI2.Visible = False
        '
        'TBEMAI1
        '
        Me.TBEMAI1.Location = New System.Drawing.Point(159, 254)
        Me.TBEMAI1.Name = "TBEMAI1"
        Me.TBEMAI1.Size = New System.Drawing.Size(120, 20)
        Me.TBEMAI1.TabIndex = 24
        Me.TBEMAI1.Visible = False
        '
        'CBCapacidad
        '
        Me.CBCapacidad.FormattingEnabled = True
        Me.CBCapacidad.Items.AddRange(New Object() {"", ""})
        Me.CBCapacidad.Location = New System.Drawing.Point(158, 224)
        Me.CBCapacidad.Name = "CBCapacidad"
        Me.CBCapacidad.Size = New System.Drawing.Size(121, 21)
        Me.CBCapacidad.TabIndex = 23
        Me.CBCapacidad.Visible = False
        '
        'CBVersion
        '
        Me.CBVersion.FormattingEnabled = True
        Me.CBVersion.Items.AddRange(New Object() {""})
        Me.CBVersion.Location = New System.Drawing.Point(158, 195)
        Me.CBVersion.Name = "CBVersion"
        Me.CBVersion.Size = New System.Drawing.Size(121, 21)
        Me.CBVersion.TabIndex = 22
        Me.CBVersion.Visible = False
        '
        'CBSisOper
        '
        Me.CBSisOper.FormattingEnabled = True
        Me.CBSisOper.Items.AddRange(New Object() {""})
        Me.CBSisOper.Location = New System.Drawing.Point(158, 161)
        Me.CBSisOper.Name = "CBSisOper"
        Me.CBSisOper.Size = New System.Drawing.Size(121, 21)
        Me.CBSisOper.TabIndex = 21
        Me.CBSisOper.Visible = False
        '
        'CBModelo
        '
        Me.CBModelo.FormattingEnabled = True
        Me.CBModelo.Items.AddRange(New Object() {""})
        Me.CBModelo.Location = New System.Drawing.Point(159, 127)
        Me.CBModelo.Name = "CBModelo"
        Me.CBModelo.Size = New System.Drawing.Size(121, 21)
        Me.CBModelo.TabIndex = 20
        Me.CBModelo.Visible = False
        '
        'CBMarca
        '
        Me.CBMarca.FormattingEnabled = True
        Me.CBMarca.Items.AddRange(New Object() {""})
        Me.CBMarca.Location = New System.Drawing.Point(159, 89)
        Me.CBMarca.Name = "CBMarca"
        Me.CBMarca.Size = New System.Drawing.Size(121, 21)
        Me.CBMarca.TabIndex = 19
        Me.CBMarca.Visible = False
        '
        'LabelAnydesk
        '
        Me.LabelAnydesk.AutoSize = True
        Me.LabelAnydesk.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.LabelAnydesk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAnydesk.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelAnydesk.Location = New System.Drawing.Point(10, 314)
        Me.LabelAnydesk.Name = "LabelAnydesk"
        Me.LabelAnydesk.Size = New System.Drawing.Size(74, 20)
        Me.LabelAnydesk.TabIndex = 18
        Me.LabelAnydesk.Text = "Anydesk:"
        Me.LabelAnydesk.Visible = False
        '
        'LabeleMAI2
        '
        Me.LabeleMAI2.AutoSize = True
        Me.LabeleMAI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabeleMAI2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabeleMAI2.Location = New System.Drawing.Point(9, 286)
        Me.LabeleMAI2.Name = "LabeleMAI2"
        Me.LabeleMAI2.Size = New System.Drawing.Size(66, 20)
        Me.LabeleMAI2.TabIndex = 16
        Me.LabeleMAI2.Text = "EMAI 2:"
        Me.LabeleMAI2.Visible = False
        '
        'LabelEMAI1
        '
        Me.LabelEMAI1.AutoSize = True
        Me.LabelEMAI1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEMAI1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelEMAI1.Location = New System.Drawing.Point(9, 255)
        Me.LabelEMAI1.Name = "LabelEMAI1"
        Me.LabelEMAI1.Size = New System.Drawing.Size(66, 20)
        Me.LabelEMAI1.TabIndex = 14
        Me.LabelEMAI1.Text = "EMAI 1:"
        Me.LabelEMAI1.Visible = False
        '
        'LblCapacidad
        '
        Me.LblCapacidad.AutoSize = True
        Me.LblCapacidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCapacidad.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LblCapacidad.Location = New System.Drawing.Point(9, 222)
        Me.LblCapacidad.Name = "LblCapacidad"
        Me.LblCapacidad.Size = New System.Drawing.Size(89, 20)
        Me.LblCapacidad.TabIndex = 12
        Me.LblCapacidad.Text = "Capacidad:"
        Me.LblCapacidad.Visible = False
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelVersion.Location = New System.Drawing.Point(9, 193)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(67, 20)
        Me.LabelVersion.TabIndex = 10
        Me.LabelVersion.Text = "Version:"
        Me.LabelVersion.Visible = False
        '
        'LblSisOperat
        '
        Me.LblSisOperat.AutoSize = True
        Me.LblSisOperat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSisOperat.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LblSisOperat.Location = New System.Drawing.Point(9, 159)
        Me.LblSisOperat.Name = "LblSisOperat"
        Me.LblSisOperat.Size = New System.Drawing.Size(143, 20)
        Me.LblSisOperat.TabIndex = 8
        Me.LblSisOperat.Text = "Sistema Operativo:"
        Me.LblSisOperat.Visible = False
        '
        'LblModelo
        '
        Me.LblModelo.AutoSize = True
        Me.LblModelo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModelo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LblModelo.Location = New System.Drawing.Point(12, 125)
        Me.LblModelo.Name = "LblModelo"
        Me.LblModelo.Size = New System.Drawing.Size(65, 20)
        Me.LblModelo.TabIndex = 6
        Me.LblModelo.Text = "Modelo:"
        Me.LblModelo.Visible = False
        '
        'LabelMarca
        '
        Me.LabelMarca.AutoSize = True
        Me.LabelMarca.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMarca.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelMarca.Location = New System.Drawing.Point(12, 91)
        Me.LabelMarca.Name = "LabelMarca"
        Me.LabelMarca.Size = New System.Drawing.Size(57, 20)
        Me.LabelMarca.TabIndex = 4
        Me.LabelMarca.Text = "Marca:"
        Me.LabelMarca.Visible = False
        '
        'CBAccesorio
        '
        Me.CBAccesorio.FormattingEnabled = True
        Me.CBAccesorio.Location = New System.Drawing.Point(159, 57)
        Me.CBAccesorio.Name = "CBAccesorio"
        Me.CBAccesorio.Size = New System.Drawing.Size(121, 21)
        Me.CBAccesorio.TabIndex = 3
        '
        'LblAccesorio
        '
        Me.LblAccesorio.AutoSize = True
        Me.LblAccesorio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAccesorio.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LblAccesorio.Location = New System.Drawing.Point(12, 55)
        Me.LblAccesorio.Name = "LblAccesorio"
        Me.LblAccesorio.Size = New System.Drawing.Size(83, 20)
        Me.LblAccesorio.TabIndex = 2
        Me.LblAccesorio.Text = "Accesorio:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ingresar al Inventario"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(982, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 537)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ButAñadir)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(289, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(693, 111)
        Me.Panel4.TabIndex = 3
        '
        'ButAñadir
        '
        Me.ButAñadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButAñadir.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.ButAñadir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButAñadir.Location = New System.Drawing.Point(564, 9)
        Me.ButAñadir.Name = "ButAñadir"
        Me.ButAñadir.Size = New System.Drawing.Size(123, 46)
        Me.ButAñadir.TabIndex = 275
        Me.ButAñadir.UseVisualStyleBackColor = True
        '
        'DGVerIngresarInventario
        '
        Me.DGVerIngresarInventario.AllowUserToAddRows = False
        Me.DGVerIngresarInventario.AllowUserToDeleteRows = False
        Me.DGVerIngresarInventario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVerIngresarInventario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVerIngresarInventario.Location = New System.Drawing.Point(287, 107)
        Me.DGVerIngresarInventario.Name = "DGVerIngresarInventario"
        Me.DGVerIngresarInventario.ReadOnly = True
        Me.DGVerIngresarInventario.Size = New System.Drawing.Size(693, 150)
        Me.DGVerIngresarInventario.TabIndex = 4
        Me.DGVerIngresarInventario.Visible = False
        '
        'IngInventario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(992, 548)
        Me.Controls.Add(Me.DGVerIngresarInventario)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "IngInventario"
        Me.Text = "Ingresar Inventario"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.DGVerIngresarInventario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CBAccesorio As ComboBox
    Friend WithEvents LblAccesorio As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelAnydesk As Label
    Friend WithEvents LabeleMAI2 As Label
    Friend WithEvents LabelEMAI1 As Label
    Friend WithEvents LblCapacidad As Label
    Friend WithEvents LabelVersion As Label
    Friend WithEvents LblSisOperat As Label
    Friend WithEvents LblModelo As Label
    Friend WithEvents LabelMarca As Label
    Friend WithEvents CBCapacidad As ComboBox
    Friend WithEvents CBVersion As ComboBox
    Friend WithEvents CBSisOper As ComboBox
    Friend WithEvents CBModelo As ComboBox
    Friend WithEvents CBMarca As ComboBox
    Friend WithEvents ButAñadir As Button
    Friend WithEvents TBAnydesk As TextBox
    Friend WithEvents TBEMAI2 As TextBox
    Friend WithEvents TBEMAI1 As TextBox
    Friend WithEvents LBLCorreo As Label
    Friend WithEvents TxBObservacion As TextBox
    Friend WithEvents LblObservacion As Label
    Friend WithEvents TBCorreo As TextBox
    Friend WithEvents DGVerIngresarInventario As DataGridView
End Class
