<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CrearCuadranteLibre
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CrearCuadranteLibre))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Buttonmesant = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.LabelNCAño = New System.Windows.Forms.Label()
        Me.LabelNCMes = New System.Windows.Forms.Label()
        Me.LabelNCCli = New System.Windows.Forms.Label()
        Me.LabelNCCent = New System.Windows.Forms.Label()
        Me.LabelNCEmp = New System.Windows.Forms.Label()
        Me.Panelselec = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxconven = New System.Windows.Forms.TextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxvarios = New System.Windows.Forms.TextBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.TextBoxbar = New System.Windows.Forms.TextBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.TextBoxlence = New System.Windows.Forms.TextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.TextBoxcrist = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TextBoxvalet = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TextBoxgob = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxzonas = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.TextBoxpisett = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBoxpisos = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewCUEX = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panelselec.SuspendLayout()
        CType(Me.DataGridViewCUEX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(18, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 17)
        Me.Label5.TabIndex = 274
        Me.Label5.Text = "Cliente:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(18, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 17)
        Me.Label4.TabIndex = 280
        Me.Label4.Text = "Delegación:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(18, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 17)
        Me.Label1.TabIndex = 279
        Me.Label1.Text = "Empresa:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(257, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 284
        Me.Label2.Text = "Año:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(257, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 17)
        Me.Label3.TabIndex = 283
        Me.Label3.Text = "Mes:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1002, 61)
        Me.Panel1.TabIndex = 285
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(889, 20)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 287
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(13, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(282, 29)
        Me.Label6.TabIndex = 121
        Me.Label6.Text = "Hacer cuadrante nuevo"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Buttonmesant)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.LabelNCAño)
        Me.Panel2.Controls.Add(Me.LabelNCMes)
        Me.Panel2.Controls.Add(Me.LabelNCCli)
        Me.Panel2.Controls.Add(Me.LabelNCCent)
        Me.Panel2.Controls.Add(Me.LabelNCEmp)
        Me.Panel2.Controls.Add(Me.Panelselec)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 61)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(565, 377)
        Me.Panel2.TabIndex = 286
        '
        'Buttonmesant
        '
        Me.Buttonmesant.BackColor = System.Drawing.Color.Transparent
        Me.Buttonmesant.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Buttonmesant.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonmesant.FlatAppearance.BorderSize = 0
        Me.Buttonmesant.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonmesant.Location = New System.Drawing.Point(342, 111)
        Me.Buttonmesant.Name = "Buttonmesant"
        Me.Buttonmesant.Size = New System.Drawing.Size(100, 35)
        Me.Buttonmesant.TabIndex = 292
        Me.Buttonmesant.UseVisualStyleBackColor = False
        Me.Buttonmesant.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox7.Location = New System.Drawing.Point(34, 118)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(293, 21)
        Me.CheckBox7.TabIndex = 291
        Me.CheckBox7.Text = "Copiar el cuadrante del mes anterior"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'LabelNCAño
        '
        Me.LabelNCAño.AutoSize = True
        Me.LabelNCAño.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelNCAño.ForeColor = System.Drawing.Color.Black
        Me.LabelNCAño.Location = New System.Drawing.Point(305, 45)
        Me.LabelNCAño.Name = "LabelNCAño"
        Me.LabelNCAño.Size = New System.Drawing.Size(14, 17)
        Me.LabelNCAño.TabIndex = 290
        Me.LabelNCAño.Text = "-"
        '
        'LabelNCMes
        '
        Me.LabelNCMes.AutoSize = True
        Me.LabelNCMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelNCMes.ForeColor = System.Drawing.Color.Black
        Me.LabelNCMes.Location = New System.Drawing.Point(305, 15)
        Me.LabelNCMes.Name = "LabelNCMes"
        Me.LabelNCMes.Size = New System.Drawing.Size(14, 17)
        Me.LabelNCMes.TabIndex = 289
        Me.LabelNCMes.Text = "-"
        '
        'LabelNCCli
        '
        Me.LabelNCCli.AutoSize = True
        Me.LabelNCCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelNCCli.ForeColor = System.Drawing.Color.Black
        Me.LabelNCCli.Location = New System.Drawing.Point(83, 73)
        Me.LabelNCCli.Name = "LabelNCCli"
        Me.LabelNCCli.Size = New System.Drawing.Size(14, 17)
        Me.LabelNCCli.TabIndex = 288
        Me.LabelNCCli.Text = "-"
        '
        'LabelNCCent
        '
        Me.LabelNCCent.AutoSize = True
        Me.LabelNCCent.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelNCCent.ForeColor = System.Drawing.Color.Black
        Me.LabelNCCent.Location = New System.Drawing.Point(115, 45)
        Me.LabelNCCent.Name = "LabelNCCent"
        Me.LabelNCCent.Size = New System.Drawing.Size(14, 17)
        Me.LabelNCCent.TabIndex = 287
        Me.LabelNCCent.Text = "-"
        '
        'LabelNCEmp
        '
        Me.LabelNCEmp.AutoSize = True
        Me.LabelNCEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelNCEmp.ForeColor = System.Drawing.Color.Black
        Me.LabelNCEmp.Location = New System.Drawing.Point(97, 15)
        Me.LabelNCEmp.Name = "LabelNCEmp"
        Me.LabelNCEmp.Size = New System.Drawing.Size(14, 17)
        Me.LabelNCEmp.TabIndex = 286
        Me.LabelNCEmp.Text = "-"
        '
        'Panelselec
        '
        Me.Panelselec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panelselec.Controls.Add(Me.Button1)
        Me.Panelselec.Controls.Add(Me.TextBoxconven)
        Me.Panelselec.Controls.Add(Me.CheckBox8)
        Me.Panelselec.Controls.Add(Me.Label8)
        Me.Panelselec.Controls.Add(Me.TextBoxvarios)
        Me.Panelselec.Controls.Add(Me.CheckBox9)
        Me.Panelselec.Controls.Add(Me.TextBoxbar)
        Me.Panelselec.Controls.Add(Me.CheckBox10)
        Me.Panelselec.Controls.Add(Me.TextBoxlence)
        Me.Panelselec.Controls.Add(Me.CheckBox11)
        Me.Panelselec.Controls.Add(Me.TextBoxcrist)
        Me.Panelselec.Controls.Add(Me.CheckBox6)
        Me.Panelselec.Controls.Add(Me.TextBoxvalet)
        Me.Panelselec.Controls.Add(Me.CheckBox5)
        Me.Panelselec.Controls.Add(Me.TextBoxgob)
        Me.Panelselec.Controls.Add(Me.CheckBox4)
        Me.Panelselec.Controls.Add(Me.Label7)
        Me.Panelselec.Controls.Add(Me.TextBoxzonas)
        Me.Panelselec.Controls.Add(Me.CheckBox3)
        Me.Panelselec.Controls.Add(Me.TextBoxpisett)
        Me.Panelselec.Controls.Add(Me.CheckBox2)
        Me.Panelselec.Controls.Add(Me.TextBoxpisos)
        Me.Panelselec.Controls.Add(Me.CheckBox1)
        Me.Panelselec.Location = New System.Drawing.Point(29, 158)
        Me.Panelselec.Name = "Panelselec"
        Me.Panelselec.Size = New System.Drawing.Size(481, 207)
        Me.Panelselec.TabIndex = 285
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(229, 149)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 286
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBoxconven
        '
        Me.TextBoxconven.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxconven.Location = New System.Drawing.Point(373, 35)
        Me.TextBoxconven.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxconven.Name = "TextBoxconven"
        Me.TextBoxconven.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxconven.TabIndex = 304
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox8.Location = New System.Drawing.Point(229, 35)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(128, 21)
        Me.CheckBox8.TabIndex = 303
        Me.CheckBox8.Text = "Convenciones"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(333, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 17)
        Me.Label8.TabIndex = 302
        Me.Label8.Text = "Nº trabajadores"
        '
        'TextBoxvarios
        '
        Me.TextBoxvarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxvarios.Location = New System.Drawing.Point(373, 121)
        Me.TextBoxvarios.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxvarios.Name = "TextBoxvarios"
        Me.TextBoxvarios.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxvarios.TabIndex = 301
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox9.Location = New System.Drawing.Point(229, 119)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(73, 21)
        Me.CheckBox9.TabIndex = 298
        Me.CheckBox9.Text = "Varios"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'TextBoxbar
        '
        Me.TextBoxbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbar.Location = New System.Drawing.Point(373, 93)
        Me.TextBoxbar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbar.Name = "TextBoxbar"
        Me.TextBoxbar.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxbar.TabIndex = 300
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Checked = True
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox10.Location = New System.Drawing.Point(229, 91)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(80, 21)
        Me.CheckBox10.TabIndex = 297
        Me.CheckBox10.Text = "Minibar"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'TextBoxlence
        '
        Me.TextBoxlence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxlence.Location = New System.Drawing.Point(373, 63)
        Me.TextBoxlence.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxlence.Name = "TextBoxlence"
        Me.TextBoxlence.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxlence.TabIndex = 299
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Checked = True
        Me.CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox11.Location = New System.Drawing.Point(229, 63)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(90, 21)
        Me.CheckBox11.TabIndex = 296
        Me.CheckBox11.Text = "Lenceria"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'TextBoxcrist
        '
        Me.TextBoxcrist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcrist.Location = New System.Drawing.Point(147, 177)
        Me.TextBoxcrist.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcrist.Name = "TextBoxcrist"
        Me.TextBoxcrist.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxcrist.TabIndex = 295
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox6.Location = New System.Drawing.Point(3, 175)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(97, 21)
        Me.CheckBox6.TabIndex = 294
        Me.CheckBox6.Text = "Cristalero"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'TextBoxvalet
        '
        Me.TextBoxvalet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxvalet.Location = New System.Drawing.Point(147, 149)
        Me.TextBoxvalet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxvalet.Name = "TextBoxvalet"
        Me.TextBoxvalet.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxvalet.TabIndex = 293
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox5.Location = New System.Drawing.Point(3, 147)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(64, 21)
        Me.CheckBox5.TabIndex = 292
        Me.CheckBox5.Text = "Valet"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'TextBoxgob
        '
        Me.TextBoxgob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxgob.Location = New System.Drawing.Point(147, 35)
        Me.TextBoxgob.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxgob.Name = "TextBoxgob"
        Me.TextBoxgob.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxgob.TabIndex = 291
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox4.Location = New System.Drawing.Point(3, 35)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(129, 21)
        Me.CheckBox4.TabIndex = 290
        Me.CheckBox4.Text = "Responsables"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(107, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 17)
        Me.Label7.TabIndex = 289
        Me.Label7.Text = "Nº trabajadores"
        '
        'TextBoxzonas
        '
        Me.TextBoxzonas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxzonas.Location = New System.Drawing.Point(147, 121)
        Me.TextBoxzonas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxzonas.Name = "TextBoxzonas"
        Me.TextBoxzonas.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxzonas.TabIndex = 288
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox3.Location = New System.Drawing.Point(3, 119)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(125, 21)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "Zonas nobles"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'TextBoxpisett
        '
        Me.TextBoxpisett.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxpisett.Location = New System.Drawing.Point(147, 93)
        Me.TextBoxpisett.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxpisett.Name = "TextBoxpisett"
        Me.TextBoxpisett.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxpisett.TabIndex = 287
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox2.Location = New System.Drawing.Point(3, 91)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(116, 21)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "Pisos Extras"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TextBoxpisos
        '
        Me.TextBoxpisos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxpisos.Location = New System.Drawing.Point(147, 63)
        Me.TextBoxpisos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxpisos.Name = "TextBoxpisos"
        Me.TextBoxpisos.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxpisos.TabIndex = 286
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(3, 63)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(101, 21)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Pisos fijas"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(989, 61)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 377)
        Me.Panel3.TabIndex = 287
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(565, 428)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(424, 10)
        Me.Panel4.TabIndex = 288
        '
        'DataGridViewCUEX
        '
        Me.DataGridViewCUEX.AllowUserToAddRows = False
        Me.DataGridViewCUEX.AllowUserToDeleteRows = False
        Me.DataGridViewCUEX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCUEX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCUEX.Location = New System.Drawing.Point(565, 61)
        Me.DataGridViewCUEX.Name = "DataGridViewCUEX"
        Me.DataGridViewCUEX.Size = New System.Drawing.Size(424, 367)
        Me.DataGridViewCUEX.TabIndex = 289
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(50, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(269, 16)
        Me.Label9.TabIndex = 293
        Me.Label9.Text = "(esta opción es solo si es exactamete igual)"
        '
        'CrearCuadranteLibre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1002, 438)
        Me.Controls.Add(Me.DataGridViewCUEX)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CrearCuadranteLibre"
        Me.Text = "Crear Cuadrante Libre"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panelselec.ResumeLayout(False)
        Me.Panelselec.PerformLayout()
        CType(Me.DataGridViewCUEX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Panelselec As Panel
    Friend WithEvents TextBoxgob As TextBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxzonas As TextBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents TextBoxpisett As TextBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBoxpisos As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents DataGridViewCUEX As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxcrist As TextBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents TextBoxvalet As TextBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents TextBoxconven As TextBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxvarios As TextBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents TextBoxbar As TextBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents TextBoxlence As TextBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents LabelNCAño As Label
    Friend WithEvents LabelNCMes As Label
    Friend WithEvents LabelNCCli As Label
    Friend WithEvents LabelNCCent As Label
    Friend WithEvents LabelNCEmp As Label
    Friend WithEvents Buttonmesant As Button
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents Label9 As Label
End Class
