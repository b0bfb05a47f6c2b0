<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ControlDetalleEmpleados
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlDetalleEmpleados))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox3CDEM = New System.Windows.Forms.PictureBox()
        Me.PictureBox2CDEM = New System.Windows.Forms.PictureBox()
        Me.PictureBox1CDEM = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox3CDEM = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBox1CDEM = New System.Windows.Forms.CheckBox()
        Me.ComboBox4CDEM = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox5CDEM = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox6CDEM = New System.Windows.Forms.ComboBox()
        Me.TextBox2CDEM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1CDEM = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1CDEM = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox11CDEM = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBox2CDEM = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView3CDEM = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView1CDEM = New System.Windows.Forms.DataGridView()
        Me.DataGridView2CDEM = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox4CDEM = New System.Windows.Forms.PictureBox()
        Me.PictureBox5CDEM = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridView3CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView1CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5CDEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox3CDEM)
        Me.Panel1.Controls.Add(Me.PictureBox2CDEM)
        Me.Panel1.Controls.Add(Me.PictureBox1CDEM)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 626)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(996, 35)
        Me.Panel1.TabIndex = 264
        '
        'PictureBox3CDEM
        '
        Me.PictureBox3CDEM.BackgroundImage = My.Resources.Resources.BTNELIMINAR
        Me.PictureBox3CDEM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3CDEM.Location = New System.Drawing.Point(673, -1)
        Me.PictureBox3CDEM.Name = "PictureBox3CDEM"
        Me.PictureBox3CDEM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox3CDEM.TabIndex = 123
        Me.PictureBox3CDEM.TabStop = False
        '
        'PictureBox2CDEM
        '
        Me.PictureBox2CDEM.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2CDEM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CDEM.Location = New System.Drawing.Point(782, -1)
        Me.PictureBox2CDEM.Name = "PictureBox2CDEM"
        Me.PictureBox2CDEM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox2CDEM.TabIndex = 122
        Me.PictureBox2CDEM.TabStop = False
        '
        'PictureBox1CDEM
        '
        Me.PictureBox1CDEM.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1CDEM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CDEM.Location = New System.Drawing.Point(891, -1)
        Me.PictureBox1CDEM.Name = "PictureBox1CDEM"
        Me.PictureBox1CDEM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox1CDEM.TabIndex = 121
        Me.PictureBox1CDEM.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(354, 29)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Control de clientes a usuarios"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1009, 113)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 548)
        Me.Panel5.TabIndex = 263
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 113)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 548)
        Me.Panel3.TabIndex = 262
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.TextBox3CDEM)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.CheckBox1CDEM)
        Me.Panel2.Controls.Add(Me.ComboBox4CDEM)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ComboBox5CDEM)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox6CDEM)
        Me.Panel2.Controls.Add(Me.TextBox2CDEM)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBox1CDEM)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox1CDEM)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBox11CDEM)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1022, 113)
        Me.Panel2.TabIndex = 261
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(836, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 15)
        Me.Label17.TabIndex = 312
        Me.Label17.Text = "SYDANIA"
        '
        'TextBox3CDEM
        '
        Me.TextBox3CDEM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3CDEM.Location = New System.Drawing.Point(838, 67)
        Me.TextBox3CDEM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3CDEM.Name = "TextBox3CDEM"
        Me.TextBox3CDEM.Size = New System.Drawing.Size(65, 22)
        Me.TextBox3CDEM.TabIndex = 311
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label16.Location = New System.Drawing.Point(909, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 19)
        Me.Label16.TabIndex = 310
        Me.Label16.Text = "Limpiar"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(643, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(260, 19)
        Me.Label12.TabIndex = 309
        Me.Label12.Text = "Ningún trabajador seleccionado"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(17, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 19)
        Me.Label8.TabIndex = 307
        Me.Label8.Text = "Usuarios"
        '
        'CheckBox1CDEM
        '
        Me.CheckBox1CDEM.AutoSize = True
        Me.CheckBox1CDEM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox1CDEM.Location = New System.Drawing.Point(352, 20)
        Me.CheckBox1CDEM.Name = "CheckBox1CDEM"
        Me.CheckBox1CDEM.Size = New System.Drawing.Size(170, 19)
        Me.CheckBox1CDEM.TabIndex = 305
        Me.CheckBox1CDEM.Text = "Aurorizado a ver todos los clientes"
        Me.CheckBox1CDEM.UseVisualStyleBackColor = True
        '
        'ComboBox4CDEM
        '
        Me.ComboBox4CDEM.FormattingEnabled = True
        Me.ComboBox4CDEM.Location = New System.Drawing.Point(228, 19)
        Me.ComboBox4CDEM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4CDEM.Name = "ComboBox4CDEM"
        Me.ComboBox4CDEM.Size = New System.Drawing.Size(118, 21)
        Me.ComboBox4CDEM.TabIndex = 303
        Me.ComboBox4CDEM.Text = "PisosETT"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(225, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(74, 13)
        Me.Label26.TabIndex = 304
        Me.Label26.Text = "Departamento"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(113, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 302
        Me.Label9.Text = "Delegación"
        '
        'ComboBox5CDEM
        '
        Me.ComboBox5CDEM.FormattingEnabled = True
        Me.ComboBox5CDEM.Location = New System.Drawing.Point(116, 19)
        Me.ComboBox5CDEM.Name = "ComboBox5CDEM"
        Me.ComboBox5CDEM.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox5CDEM.TabIndex = 300
        Me.ComboBox5CDEM.Text = "Madrid"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(13, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 301
        Me.Label10.Text = "Empresa"
        '
        'ComboBox6CDEM
        '
        Me.ComboBox6CDEM.FormattingEnabled = True
        Me.ComboBox6CDEM.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox6CDEM.Location = New System.Drawing.Point(16, 19)
        Me.ComboBox6CDEM.Name = "ComboBox6CDEM"
        Me.ComboBox6CDEM.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox6CDEM.TabIndex = 299
        Me.ComboBox6CDEM.Text = "ETT"
        '
        'TextBox2CDEM
        '
        Me.TextBox2CDEM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2CDEM.Location = New System.Drawing.Point(463, 68)
        Me.TextBox2CDEM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2CDEM.Name = "TextBox2CDEM"
        Me.TextBox2CDEM.Size = New System.Drawing.Size(369, 22)
        Me.TextBox2CDEM.TabIndex = 120
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(460, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 15)
        Me.Label2.TabIndex = 119
        Me.Label2.Text = "Email"
        '
        'ComboBox1CDEM
        '
        Me.ComboBox1CDEM.FormattingEnabled = True
        Me.ComboBox1CDEM.Items.AddRange(New Object() {"Nivel 1 (Cesa y recepcion)", "Nivel 2 (pisosETT)", "Nivel 3 (educa)", "Nivel 4 (Cocina)", "Nivel 5 (Administracion)", "Nivel 6 (Comercial)", "Nivel 7 (Responsables en hoteles)", "Nivel 8 (Restauracion)", "Nivel 10 (SUPERVISOR)", "Nivel 12 (RRHH)", "Nivel 13 (pisosNH)", "Nivel 14 (pisosPP)", "Nivel 15 (Mantenimiento)", "Nivel 20 (Clientes)"})
        Me.ComboBox1CDEM.Location = New System.Drawing.Point(269, 69)
        Me.ComboBox1CDEM.Name = "ComboBox1CDEM"
        Me.ComboBox1CDEM.Size = New System.Drawing.Size(188, 21)
        Me.ComboBox1CDEM.TabIndex = 118
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(269, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 15)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Nivel acceso"
        '
        'TextBox1CDEM
        '
        Me.TextBox1CDEM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1CDEM.Location = New System.Drawing.Point(152, 68)
        Me.TextBox1CDEM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1CDEM.Name = "TextBox1CDEM"
        Me.TextBox1CDEM.Size = New System.Drawing.Size(111, 22)
        Me.TextBox1CDEM.TabIndex = 114
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(149, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "Contraseña"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Usuario"
        '
        'TextBox11CDEM
        '
        Me.TextBox11CDEM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11CDEM.Location = New System.Drawing.Point(16, 68)
        Me.TextBox11CDEM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11CDEM.Name = "TextBox11CDEM"
        Me.TextBox11CDEM.Size = New System.Drawing.Size(130, 22)
        Me.TextBox11CDEM.TabIndex = 91
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.CheckBox2CDEM)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(13, 589)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(996, 37)
        Me.Panel7.TabIndex = 310
        '
        'CheckBox2CDEM
        '
        Me.CheckBox2CDEM.AutoSize = True
        Me.CheckBox2CDEM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox2CDEM.Location = New System.Drawing.Point(4, 12)
        Me.CheckBox2CDEM.Name = "CheckBox2CDEM"
        Me.CheckBox2CDEM.Size = New System.Drawing.Size(100, 19)
        Me.CheckBox2CDEM.TabIndex = 306
        Me.CheckBox2CDEM.Text = "Seleccionar todos"
        Me.CheckBox2CDEM.UseVisualStyleBackColor = True
        Me.CheckBox2CDEM.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(684, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(306, 29)
        Me.Label11.TabIndex = 289
        Me.Label11.Text = "Acciones con los usuarios"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(-1, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 19)
        Me.Label1.TabIndex = 306
        Me.Label1.Text = "Clientes"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(560, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 19)
        Me.Label7.TabIndex = 307
        Me.Label7.Text = "Clientes Autorizados"
        '
        'DataGridView3CDEM
        '
        Me.DataGridView3CDEM.AllowUserToAddRows = False
        Me.DataGridView3CDEM.AllowUserToDeleteRows = False
        Me.DataGridView3CDEM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3CDEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3CDEM.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView3CDEM.EnableHeadersVisualStyles = False
        Me.DataGridView3CDEM.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView3CDEM.Location = New System.Drawing.Point(13, 113)
        Me.DataGridView3CDEM.Name = "DataGridView3CDEM"
        Me.DataGridView3CDEM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3CDEM.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView3CDEM.RowHeadersVisible = False
        Me.DataGridView3CDEM.RowHeadersWidth = 25
        Me.DataGridView3CDEM.Size = New System.Drawing.Size(996, 248)
        Me.DataGridView3CDEM.TabIndex = 281
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 361)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(996, 27)
        Me.Panel4.TabIndex = 282
        '
        'DataGridView1CDEM
        '
        Me.DataGridView1CDEM.AllowUserToAddRows = False
        Me.DataGridView1CDEM.AllowUserToDeleteRows = False
        Me.DataGridView1CDEM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1CDEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1CDEM.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView1CDEM.EnableHeadersVisualStyles = False
        Me.DataGridView1CDEM.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView1CDEM.Location = New System.Drawing.Point(13, 388)
        Me.DataGridView1CDEM.Name = "DataGridView1CDEM"
        Me.DataGridView1CDEM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1CDEM.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1CDEM.RowHeadersVisible = False
        Me.DataGridView1CDEM.RowHeadersWidth = 25
        Me.DataGridView1CDEM.Size = New System.Drawing.Size(432, 201)
        Me.DataGridView1CDEM.TabIndex = 311
        '
        'DataGridView2CDEM
        '
        Me.DataGridView2CDEM.AllowUserToAddRows = False
        Me.DataGridView2CDEM.AllowUserToDeleteRows = False
        Me.DataGridView2CDEM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2CDEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2CDEM.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView2CDEM.EnableHeadersVisualStyles = False
        Me.DataGridView2CDEM.Location = New System.Drawing.Point(577, 388)
        Me.DataGridView2CDEM.Name = "DataGridView2CDEM"
        Me.DataGridView2CDEM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2CDEM.RowHeadersVisible = False
        Me.DataGridView2CDEM.RowHeadersWidth = 5
        Me.DataGridView2CDEM.Size = New System.Drawing.Size(432, 201)
        Me.DataGridView2CDEM.TabIndex = 312
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.PictureBox4CDEM)
        Me.Panel6.Controls.Add(Me.PictureBox5CDEM)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(445, 388)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(132, 201)
        Me.Panel6.TabIndex = 313
        '
        'PictureBox4CDEM
        '
        Me.PictureBox4CDEM.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox4CDEM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4CDEM.Location = New System.Drawing.Point(24, 19)
        Me.PictureBox4CDEM.Name = "PictureBox4CDEM"
        Me.PictureBox4CDEM.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4CDEM.TabIndex = 6
        Me.PictureBox4CDEM.TabStop = False
        '
        'PictureBox5CDEM
        '
        Me.PictureBox5CDEM.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox5CDEM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox5CDEM.Location = New System.Drawing.Point(24, 131)
        Me.PictureBox5CDEM.Name = "PictureBox5CDEM"
        Me.PictureBox5CDEM.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox5CDEM.TabIndex = 7
        Me.PictureBox5CDEM.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6.Location = New System.Drawing.Point(24, 61)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(86, 64)
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        '
        'ControlDetalleEmpleados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1022, 661)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridView2CDEM)
        Me.Controls.Add(Me.DataGridView1CDEM)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridView3CDEM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlDetalleEmpleados"
        Me.Text = "Control Detalle de usuarios"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox3CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridView3CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridView1CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox4CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5CDEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1CDEM As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox2CDEM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1CDEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1CDEM As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox11CDEM As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4CDEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5CDEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6CDEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1CDEM As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3CDEM As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3CDEM As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2CDEM As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1CDEM As DataGridView
    Friend WithEvents DataGridView2CDEM As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox4CDEM As PictureBox
    Friend WithEvents PictureBox5CDEM As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox3CDEM As TextBox
    Friend WithEvents CheckBox2CDEM As CheckBox
End Class
