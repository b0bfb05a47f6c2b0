<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ordenesServicio200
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2CUPIS = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.contrato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sydania = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.trabajador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.categoria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.funciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ubicacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hotel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ccc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(846, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 33)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Buscar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox2CUPIS)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1401, 76)
        Me.Panel1.TabIndex = 1
        '
        'PictureBox2CUPIS
        '
        Me.PictureBox2CUPIS.BackgroundImage = My.Resources.excel1
        Me.PictureBox2CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPIS.Location = New System.Drawing.Point(1013, 12)
        Me.PictureBox2CUPIS.Name = "PictureBox2CUPIS"
        Me.PictureBox2CUPIS.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPIS.TabIndex = 272
        Me.PictureBox2CUPIS.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 76)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(20, 588)
        Me.Panel2.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1384, 76)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(17, 588)
        Me.Panel3.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(20, 642)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1364, 22)
        Me.Panel4.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView1.Location = New System.Drawing.Point(20, 76)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(673, 566)
        Me.DataGridView1.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(693, 76)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(10, 566)
        Me.Panel5.TabIndex = 6
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.contrato, Me.sydania, Me.trabajador, Me.cat, Me.categoria, Me.funciones, Me.fecha, Me.ubicacion, Me.hotel, Me.cif, Me.ccc})
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(703, 76)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(681, 566)
        Me.DataGridView2.TabIndex = 7
        '
        'contrato
        '
        Me.contrato.HeaderText = "contrato"
        Me.contrato.Name = "contrato"
        Me.contrato.ReadOnly = True
        '
        'sydania
        '
        Me.sydania.HeaderText = "sydania"
        Me.sydania.Name = "sydania"
        Me.sydania.ReadOnly = True
        '
        'trabajador
        '
        Me.trabajador.HeaderText = "trabajador"
        Me.trabajador.Name = "trabajador"
        Me.trabajador.ReadOnly = True
        '
        'cat
        '
        Me.cat.HeaderText = "cat"
        Me.cat.Name = "cat"
        Me.cat.ReadOnly = True
        '
        'categoria
        '
        Me.categoria.HeaderText = "categoria"
        Me.categoria.Name = "categoria"
        Me.categoria.ReadOnly = True
        '
        'funciones
        '
        Me.funciones.HeaderText = "funciones"
        Me.funciones.Name = "funciones"
        Me.funciones.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.HeaderText = "fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'ubicacion
        '
        Me.ubicacion.HeaderText = "ubicacion"
        Me.ubicacion.Name = "ubicacion"
        Me.ubicacion.ReadOnly = True
        '
        'hotel
        '
        Me.hotel.HeaderText = "hotel"
        Me.hotel.Name = "hotel"
        Me.hotel.ReadOnly = True
        '
        'cif
        '
        Me.cif.HeaderText = "cif"
        Me.cif.Name = "cif"
        Me.cif.ReadOnly = True
        '
        'ccc
        '
        Me.ccc.HeaderText = "ccc"
        Me.ccc.Name = "ccc"
        Me.ccc.ReadOnly = True
        '
        'ordenesServicio200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1401, 664)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ordenesServicio200"
        Me.Text = "ordenesServicio200"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox2CUPIS As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents contrato As DataGridViewTextBoxColumn
    Friend WithEvents sydania As DataGridViewTextBoxColumn
    Friend WithEvents trabajador As DataGridViewTextBoxColumn
    Friend WithEvents cat As DataGridViewTextBoxColumn
    Friend WithEvents categoria As DataGridViewTextBoxColumn
    Friend WithEvents funciones As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents ubicacion As DataGridViewTextBoxColumn
    Friend WithEvents hotel As DataGridViewTextBoxColumn
    Friend WithEvents cif As DataGridViewTextBoxColumn
    Friend WithEvents ccc As DataGridViewTextBoxColumn
End Class
