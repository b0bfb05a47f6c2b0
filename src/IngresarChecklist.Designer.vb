<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IngresarChecklist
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox8PP = New System.Windows.Forms.TextBox()
        Me.TextBox11PP = New System.Windows.Forms.TextBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.CBICentro = New System.Windows.Forms.ComboBox()
        Me.CBIEmpresa = New System.Windows.Forms.ComboBox()
        Me.LblICentro = New System.Windows.Forms.Label()
        Me.LblIEmpresa = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CBSeleccionar = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblNAccesorio = New System.Windows.Forms.Label()
        Me.CBIAccesorio = New System.Windows.Forms.ComboBox()
        Me.LbICantidad = New System.Windows.Forms.Label()
        Me.TBICantidad = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.TextBox8PP)
        Me.Panel1.Controls.Add(Me.TextBox11PP)
        Me.Panel1.Controls.Add(Me.ListBox3)
        Me.Panel1.Controls.Add(Me.CBICentro)
        Me.Panel1.Controls.Add(Me.CBIEmpresa)
        Me.Panel1.Controls.Add(Me.LblICentro)
        Me.Panel1.Controls.Add(Me.LblIEmpresa)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 129)
        Me.Panel1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(652, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 46)
        Me.Button1.TabIndex = 274
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox8PP
        '
        Me.TextBox8PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8PP.Location = New System.Drawing.Point(269, 10)
        Me.TextBox8PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8PP.Name = "TextBox8PP"
        Me.TextBox8PP.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8PP.TabIndex = 272
        '
        'TextBox11PP
        '
        Me.TextBox11PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11PP.Location = New System.Drawing.Point(230, 10)
        Me.TextBox11PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11PP.Name = "TextBox11PP"
        Me.TextBox11PP.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11PP.TabIndex = 271
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(269, 29)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3.TabIndex = 273
        Me.ListBox3.Visible = False
        '
        'CBICentro
        '
        Me.CBICentro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBICentro.FormattingEnabled = True
        Me.CBICentro.Location = New System.Drawing.Point(70, 38)
        Me.CBICentro.Name = "CBICentro"
        Me.CBICentro.Size = New System.Drawing.Size(154, 21)
        Me.CBICentro.TabIndex = 4
        '
        'CBIEmpresa
        '
        Me.CBIEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBIEmpresa.FormattingEnabled = True
        Me.CBIEmpresa.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.CBIEmpresa.Location = New System.Drawing.Point(70, 10)
        Me.CBIEmpresa.Name = "CBIEmpresa"
        Me.CBIEmpresa.Size = New System.Drawing.Size(154, 21)
        Me.CBIEmpresa.TabIndex = 3
        '
        'LblICentro
        '
        Me.LblICentro.AutoSize = True
        Me.LblICentro.Location = New System.Drawing.Point(16, 40)
        Me.LblICentro.Name = "LblICentro"
        Me.LblICentro.Size = New System.Drawing.Size(41, 13)
        Me.LblICentro.TabIndex = 1
        Me.LblICentro.Text = "Centro:"
        '
        'LblIEmpresa
        '
        Me.LblIEmpresa.AutoSize = True
        Me.LblIEmpresa.Location = New System.Drawing.Point(13, 13)
        Me.LblIEmpresa.Name = "LblIEmpresa"
        Me.LblIEmpresa.Size = New System.Drawing.Size(51, 13)
        Me.LblIEmpresa.TabIndex = 0
        Me.LblIEmpresa.Text = "Empresa:"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 422)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 28)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 129)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(18, 293)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(779, 129)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(21, 293)
        Me.Panel4.TabIndex = 3
        '
        'CBSeleccionar
        '
        Me.CBSeleccionar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSeleccionar.FormattingEnabled = True
        Me.CBSeleccionar.Items.AddRange(New Object() {"Accesorio", "Habitacion", "Persona"})
        Me.CBSeleccionar.Location = New System.Drawing.Point(175, 144)
        Me.CBSeleccionar.Name = "CBSeleccionar"
        Me.CBSeleccionar.Size = New System.Drawing.Size(121, 21)
        Me.CBSeleccionar.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Seleccione Iten a Ingresar:"
        '
        'LblNAccesorio
        '
        Me.LblNAccesorio.AutoSize = True
        Me.LblNAccesorio.Location = New System.Drawing.Point(25, 185)
        Me.LblNAccesorio.Name = "LblNAccesorio"
        Me.LblNAccesorio.Size = New System.Drawing.Size(117, 13)
        Me.LblNAccesorio.TabIndex = 6
        Me.LblNAccesorio.Text = "Nombre del Accesorio: "
        Me.LblNAccesorio.Visible = False
        '
        'CBIAccesorio
        '
        Me.CBIAccesorio.FormattingEnabled = True
        Me.CBIAccesorio.Items.AddRange(New Object() {"Carro de Limpieza", "Aspiradoras"})
        Me.CBIAccesorio.Location = New System.Drawing.Point(175, 185)
        Me.CBIAccesorio.Name = "CBIAccesorio"
        Me.CBIAccesorio.Size = New System.Drawing.Size(121, 21)
        Me.CBIAccesorio.TabIndex = 7
        Me.CBIAccesorio.Visible = False
        '
        'LbICantidad
        '
        Me.LbICantidad.AutoSize = True
        Me.LbICantidad.Location = New System.Drawing.Point(28, 225)
        Me.LbICantidad.Name = "LbICantidad"
        Me.LbICantidad.Size = New System.Drawing.Size(52, 13)
        Me.LbICantidad.TabIndex = 8
        Me.LbICantidad.Text = "Cantidad:"
        Me.LbICantidad.Visible = False
        '
        'TBICantidad
        '
        Me.TBICantidad.Location = New System.Drawing.Point(175, 225)
        Me.TBICantidad.Name = "TBICantidad"
        Me.TBICantidad.Size = New System.Drawing.Size(121, 20)
        Me.TBICantidad.TabIndex = 9
        Me.TBICantidad.Visible = False
        '
        'IngresarChecklist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.TBICantidad)
        Me.Controls.Add(Me.LbICantidad)
        Me.Controls.Add(Me.CBIAccesorio)
        Me.Controls.Add(Me.LblNAccesorio)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBSeleccionar)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "IngresarChecklist"
        Me.Text = "IngresarChecklist"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LblICentro As Label
    Friend WithEvents LblIEmpresa As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CBIEmpresa As ComboBox
    Friend WithEvents CBICentro As ComboBox
    Friend WithEvents TextBox8PP As TextBox
    Friend WithEvents TextBox11PP As TextBox
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents Button1 As Button
    Friend WithEvents CBSeleccionar As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LblNAccesorio As Label
    Friend WithEvents CBIAccesorio As ComboBox
    Friend WithEvents LbICantidad As Label
    Friend WithEvents TBICantidad As TextBox
End Class
