<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VentaProductos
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
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VentaProductos))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxtotal = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.PanelBebidas = New System.Windows.Forms.Panel()
        Me.Buttoncerv = New System.Windows.Forms.Button()
        Me.Buttonagua = New System.Windows.Forms.Button()
        Me.Buttonzumo = New System.Windows.Forms.Button()
        Me.Buttonnes = New System.Windows.Forms.Button()
        Me.Buttoncocacola = New System.Windows.Forms.Button()
        Me.Buttontonica = New System.Windows.Forms.Button()
        Me.Buttonfl = New System.Windows.Forms.Button()
        Me.Buttonfn = New System.Windows.Forms.Button()
        Me.Buttoncervsin = New System.Windows.Forms.Button()
        Me.Labelnb = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Buttonver = New System.Windows.Forms.Button()
        Me.PanelComida = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Buttonpata = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Buttonganch = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Buttonlimp = New System.Windows.Forms.Button()
        Me.TextBoxdev = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxent = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataGridViewventa = New System.Windows.Forms.DataGridView()
        Me.Cant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Buttonliment = New System.Windows.Forms.Button()
        Me.PanelCombinados = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Buttonb50 = New System.Windows.Forms.Button()
        Me.Buttonb20 = New System.Windows.Forms.Button()
        Me.Buttonb10 = New System.Windows.Forms.Button()
        Me.Buttonb5 = New System.Windows.Forms.Button()
        Me.Button2COME = New System.Windows.Forms.Button()
        Me.Button1COMA = New System.Windows.Forms.Button()
        Me.PanelBebidas.SuspendLayout()
        Me.PanelComida.SuspendLayout()
        CType(Me.DataGridViewventa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCombinados.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(17, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 29)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Bebidas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(1224, 437)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 25)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "TOTAL"
        '
        'TextBoxtotal
        '
        Me.TextBoxtotal.BackColor = System.Drawing.Color.SeaGreen
        Me.TextBoxtotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxtotal.Font = New System.Drawing.Font("Museo Sans 900", 47.99999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.TextBoxtotal.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.TextBoxtotal.Location = New System.Drawing.Point(1318, 397)
        Me.TextBoxtotal.Name = "TextBoxtotal"
        Me.TextBoxtotal.Size = New System.Drawing.Size(245, 77)
        Me.TextBoxtotal.TabIndex = 124
        Me.TextBoxtotal.Text = "0"
        Me.TextBoxtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Button16.Location = New System.Drawing.Point(1008, 487)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(144, 68)
        Me.Button16.TabIndex = 126
        Me.Button16.Text = "EFECTIVO"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Button17.Location = New System.Drawing.Point(1345, 487)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(144, 68)
        Me.Button17.TabIndex = 127
        Me.Button17.Text = "TARJETA"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'PanelBebidas
        '
        Me.PanelBebidas.Controls.Add(Me.Buttoncerv)
        Me.PanelBebidas.Controls.Add(Me.Buttonagua)
        Me.PanelBebidas.Controls.Add(Me.Buttonzumo)
        Me.PanelBebidas.Controls.Add(Me.Buttonnes)
        Me.PanelBebidas.Controls.Add(Me.Buttoncocacola)
        Me.PanelBebidas.Controls.Add(Me.Buttontonica)
        Me.PanelBebidas.Controls.Add(Me.Label15)
        Me.PanelBebidas.Controls.Add(Me.Buttonfl)
        Me.PanelBebidas.Controls.Add(Me.Buttonfn)
        Me.PanelBebidas.Controls.Add(Me.Buttoncervsin)
        Me.PanelBebidas.Location = New System.Drawing.Point(174, 12)
        Me.PanelBebidas.Name = "PanelBebidas"
        Me.PanelBebidas.Size = New System.Drawing.Size(812, 750)
        Me.PanelBebidas.TabIndex = 131
        '
        'Buttonagua
        '
        Me.Buttonagua.BackgroundImage = My.Resources.Resources.agua
        Me.Buttonagua.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagua.Location = New System.Drawing.Point(13, 606)
        Me.Buttonagua.Name = "Buttonagua"
        Me.Buttonagua.Size = New System.Drawing.Size(156, 136)
        Me.Buttonagua.TabIndex = 18
        Me.Buttonagua.UseVisualStyleBackColor = True
        '
        'Buttonzumo
        '
        Me.Buttonzumo.BackgroundImage = My.Resources.Resources.ZUMON
        Me.Buttonzumo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonzumo.Location = New System.Drawing.Point(175, 37)
        Me.Buttonzumo.Name = "Buttonzumo"
        Me.Buttonzumo.Size = New System.Drawing.Size(156, 136)
        Me.Buttonzumo.TabIndex = 21
        Me.Buttonzumo.UseVisualStyleBackColor = True
        '
        'Buttonnes
        '
        Me.Buttonnes.BackgroundImage = My.Resources.Resources.nestea1
        Me.Buttonnes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonnes.Location = New System.Drawing.Point(13, 464)
        Me.Buttonnes.Name = "Buttonnes"
        Me.Buttonnes.Size = New System.Drawing.Size(156, 136)
        Me.Buttonnes.TabIndex = 15
        Me.Buttonnes.UseVisualStyleBackColor = True
        '
        'Buttontonica
        '
        Me.Buttontonica.BackgroundImage = My.Resources.Resources.tonica1
        Me.Buttontonica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttontonica.Location = New System.Drawing.Point(175, 181)
        Me.Buttontonica.Name = "Buttontonica"
        Me.Buttontonica.Size = New System.Drawing.Size(156, 136)
        Me.Buttontonica.TabIndex = 12
        Me.Buttontonica.UseVisualStyleBackColor = True
        '
        'Labelnb
        '
        Me.Labelnb.AutoSize = True
        Me.Labelnb.BackColor = System.Drawing.Color.Transparent
        Me.Labelnb.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelnb.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelnb.Location = New System.Drawing.Point(1001, 29)
        Me.Labelnb.Name = "Labelnb"
        Me.Labelnb.Size = New System.Drawing.Size(0, 19)
        Me.Labelnb.TabIndex = 122
        '
        'Button2
        '
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(12, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(156, 88)
        Me.Button2.TabIndex = 130
        Me.Button2.Text = "Comida"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(12, 51)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 88)
        Me.Button1.TabIndex = 129
        Me.Button1.Text = "BEBIDAS"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Buttonver
        '
        Me.Buttonver.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonver.FlatAppearance.BorderSize = 0
        Me.Buttonver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonver.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.Buttonver.ForeColor = System.Drawing.Color.Black
        Me.Buttonver.Location = New System.Drawing.Point(1005, 64)
        Me.Buttonver.Name = "Buttonver"
        Me.Buttonver.Size = New System.Drawing.Size(139, 136)
        Me.Buttonver.TabIndex = 132
        Me.Buttonver.UseVisualStyleBackColor = True
        '
        'PanelComida
        '
        Me.PanelComida.Controls.Add(Me.Button3)
        Me.PanelComida.Controls.Add(Me.Button4)
        Me.PanelComida.Controls.Add(Me.Button6)
        Me.PanelComida.Controls.Add(Me.Button7)
        Me.PanelComida.Controls.Add(Me.Buttonpata)
        Me.PanelComida.Controls.Add(Me.Button9)
        Me.PanelComida.Controls.Add(Me.Label2)
        Me.PanelComida.Controls.Add(Me.Button10)
        Me.PanelComida.Controls.Add(Me.Buttonganch)
        Me.PanelComida.Controls.Add(Me.Button12)
        Me.PanelComida.Location = New System.Drawing.Point(174, 12)
        Me.PanelComida.Name = "PanelComida"
        Me.PanelComida.Size = New System.Drawing.Size(812, 750)
        Me.PanelComida.TabIndex = 132
        Me.PanelComida.Visible = False
        '
        'Button4
        '
        Me.Button4.BackgroundImage = My.Resources.Resources.agua
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Location = New System.Drawing.Point(13, 606)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(156, 136)
        Me.Button4.TabIndex = 18
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackgroundImage = My.Resources.Resources.ZUMON
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Location = New System.Drawing.Point(175, 37)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(156, 136)
        Me.Button6.TabIndex = 21
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackgroundImage = My.Resources.Resources.nestea1
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.Location = New System.Drawing.Point(13, 464)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(156, 136)
        Me.Button7.TabIndex = 15
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Buttonpata
        '
        Me.Buttonpata.BackgroundImage = My.Resources.Resources.PATATAS
        Me.Buttonpata.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonpata.Location = New System.Drawing.Point(13, 39)
        Me.Buttonpata.Name = "Buttonpata"
        Me.Buttonpata.Size = New System.Drawing.Size(156, 136)
        Me.Buttonpata.TabIndex = 0
        Me.Buttonpata.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackgroundImage = My.Resources.Resources.tonica1
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.Location = New System.Drawing.Point(175, 181)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(156, 136)
        Me.Button9.TabIndex = 12
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(17, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 29)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Comida"
        '
        'Buttonganch
        '
        Me.Buttonganch.BackgroundImage = My.Resources.Resources.Ganchitos
        Me.Buttonganch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonganch.Location = New System.Drawing.Point(13, 180)
        Me.Buttonganch.Name = "Buttonganch"
        Me.Buttonganch.Size = New System.Drawing.Size(156, 136)
        Me.Buttonganch.TabIndex = 3
        Me.Buttonganch.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(12, 285)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(156, 88)
        Me.Button5.TabIndex = 133
        Me.Button5.Text = "Cubatas"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(1189, 495)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 44)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "Pago"
        '
        'Buttonlimp
        '
        Me.Buttonlimp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buttonlimp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Buttonlimp.Location = New System.Drawing.Point(1176, 689)
        Me.Buttonlimp.Name = "Buttonlimp"
        Me.Buttonlimp.Size = New System.Drawing.Size(147, 52)
        Me.Buttonlimp.TabIndex = 152
        Me.Buttonlimp.Text = "Cobrado"
        Me.Buttonlimp.UseVisualStyleBackColor = True
        '
        'TextBoxdev
        '
        Me.TextBoxdev.BackColor = System.Drawing.Color.SeaGreen
        Me.TextBoxdev.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxdev.Font = New System.Drawing.Font("Museo Sans 900", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxdev.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.TextBoxdev.Location = New System.Drawing.Point(1483, 713)
        Me.TextBoxdev.Name = "TextBoxdev"
        Me.TextBoxdev.Size = New System.Drawing.Size(81, 35)
        Me.TextBoxdev.TabIndex = 151
        Me.TextBoxdev.Text = "0"
        Me.TextBoxdev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxdev.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(1357, 720)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 25)
        Me.Label5.TabIndex = 150
        Me.Label5.Text = "A devolver: "
        Me.Label5.Visible = False
        '
        'TextBoxent
        '
        Me.TextBoxent.BackColor = System.Drawing.Color.SeaGreen
        Me.TextBoxent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxent.Font = New System.Drawing.Font("Museo Sans 900", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxent.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.TextBoxent.Location = New System.Drawing.Point(1483, 682)
        Me.TextBoxent.Name = "TextBoxent"
        Me.TextBoxent.Size = New System.Drawing.Size(81, 35)
        Me.TextBoxent.TabIndex = 149
        Me.TextBoxent.Text = "0"
        Me.TextBoxent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxent.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(1357, 689)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 25)
        Me.Label4.TabIndex = 148
        Me.Label4.Text = "Entregado: "
        Me.Label4.Visible = False
        '
        'DataGridViewventa
        '
        Me.DataGridViewventa.AllowUserToAddRows = False
        Me.DataGridViewventa.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewventa.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewventa.BackgroundColor = System.Drawing.Color.Black
        Me.DataGridViewventa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewventa.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewventa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewventa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewventa.ColumnHeadersVisible = False
        Me.DataGridViewventa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cant, Me.Producto, Me.Precio, Me.Total})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewventa.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewventa.GridColor = System.Drawing.Color.Black
        Me.DataGridViewventa.Location = New System.Drawing.Point(1158, 19)
        Me.DataGridViewventa.Name = "DataGridViewventa"
        Me.DataGridViewventa.ReadOnly = True
        Me.DataGridViewventa.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewventa.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewventa.RowHeadersVisible = False
        Me.DataGridViewventa.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Black
        Me.DataGridViewventa.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewventa.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.White
        Me.DataGridViewventa.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Black
        Me.DataGridViewventa.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewventa.Size = New System.Drawing.Size(405, 372)
        Me.DataGridViewventa.TabIndex = 153
        '
        'Cant
        '
        Me.Cant.HeaderText = "Cant"
        Me.Cant.Name = "Cant"
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 35
        '
        'Producto
        '
        Me.Producto.HeaderText = "Producto"
        Me.Producto.Name = "Producto"
        Me.Producto.ReadOnly = True
        Me.Producto.Width = 240
        '
        'Precio
        '
        Me.Precio.HeaderText = "Precio"
        Me.Precio.Name = "Precio"
        Me.Precio.ReadOnly = True
        Me.Precio.Width = 50
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Width = 70
        '
        'Buttonliment
        '
        Me.Buttonliment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buttonliment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Buttonliment.Location = New System.Drawing.Point(12, 712)
        Me.Buttonliment.Name = "Buttonliment"
        Me.Buttonliment.Size = New System.Drawing.Size(156, 50)
        Me.Buttonliment.TabIndex = 154
        Me.Buttonliment.Text = "Limpiar entregado"
        Me.Buttonliment.UseVisualStyleBackColor = True
        Me.Buttonliment.Visible = False
        '
        'PanelCombinados
        '
        Me.PanelCombinados.Controls.Add(Me.PictureBox1)
        Me.PanelCombinados.Controls.Add(Me.Button22)
        Me.PanelCombinados.Controls.Add(Me.Button23)
        Me.PanelCombinados.Controls.Add(Me.Button24)
        Me.PanelCombinados.Controls.Add(Me.Button25)
        Me.PanelCombinados.Controls.Add(Me.Button26)
        Me.PanelCombinados.Controls.Add(Me.Button27)
        Me.PanelCombinados.Controls.Add(Me.Button28)
        Me.PanelCombinados.Controls.Add(Me.Button29)
        Me.PanelCombinados.Controls.Add(Me.Button30)
        Me.PanelCombinados.Controls.Add(Me.Button8)
        Me.PanelCombinados.Controls.Add(Me.Button11)
        Me.PanelCombinados.Controls.Add(Me.Button13)
        Me.PanelCombinados.Controls.Add(Me.Button14)
        Me.PanelCombinados.Controls.Add(Me.Button15)
        Me.PanelCombinados.Controls.Add(Me.Button18)
        Me.PanelCombinados.Controls.Add(Me.Label6)
        Me.PanelCombinados.Controls.Add(Me.Button19)
        Me.PanelCombinados.Controls.Add(Me.Button20)
        Me.PanelCombinados.Controls.Add(Me.Button21)
        Me.PanelCombinados.Location = New System.Drawing.Point(174, 12)
        Me.PanelCombinados.Name = "PanelCombinados"
        Me.PanelCombinados.Size = New System.Drawing.Size(812, 750)
        Me.PanelCombinados.TabIndex = 133
        Me.PanelCombinados.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.masnegro
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(354, 273)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 106)
        Me.PictureBox1.TabIndex = 132
        Me.PictureBox1.TabStop = False
        '
        'Button23
        '
        Me.Button23.BackgroundImage = My.Resources.Resources.agua
        Me.Button23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button23.Location = New System.Drawing.Point(479, 604)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(156, 136)
        Me.Button23.TabIndex = 129
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.BackgroundImage = My.Resources.Resources.ZUMON
        Me.Button24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button24.Location = New System.Drawing.Point(641, 35)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(156, 136)
        Me.Button24.TabIndex = 130
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.BackgroundImage = My.Resources.Resources.nestea1
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button25.Location = New System.Drawing.Point(479, 462)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(156, 136)
        Me.Button25.TabIndex = 128
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.BackgroundImage = My.Resources.Resources.tonica1
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button27.Location = New System.Drawing.Point(641, 179)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(156, 136)
        Me.Button27.TabIndex = 127
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.BackgroundImage = My.Resources.Resources.agua
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button11.Location = New System.Drawing.Point(13, 606)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(156, 136)
        Me.Button11.TabIndex = 18
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackgroundImage = My.Resources.Resources.ZUMON
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button13.Location = New System.Drawing.Point(175, 37)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(156, 136)
        Me.Button13.TabIndex = 21
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.BackgroundImage = My.Resources.Resources.nestea1
        Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button14.Location = New System.Drawing.Point(13, 464)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(156, 136)
        Me.Button14.TabIndex = 15
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.BackgroundImage = My.Resources.Resources.PATATAS
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button15.Location = New System.Drawing.Point(13, 39)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(156, 136)
        Me.Button15.TabIndex = 0
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.BackgroundImage = My.Resources.Resources.tonica1
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button18.Location = New System.Drawing.Point(175, 181)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(156, 136)
        Me.Button18.TabIndex = 12
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(17, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(158, 29)
        Me.Label6.TabIndex = 121
        Me.Label6.Text = "Combinados"
        '
        'Button20
        '
        Me.Button20.BackgroundImage = My.Resources.Resources.Ganchitos
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button20.Location = New System.Drawing.Point(13, 180)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(156, 136)
        Me.Button20.TabIndex = 3
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Buttonb50
        '
        Me.Buttonb50.BackgroundImage = My.Resources.Resources.billete50
        Me.Buttonb50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonb50.Location = New System.Drawing.Point(1008, 662)
        Me.Buttonb50.Name = "Buttonb50"
        Me.Buttonb50.Size = New System.Drawing.Size(144, 83)
        Me.Buttonb50.TabIndex = 147
        Me.Buttonb50.UseVisualStyleBackColor = True
        Me.Buttonb50.Visible = False
        '
        'Buttonb20
        '
        Me.Buttonb20.BackgroundImage = My.Resources.Resources.billete20
        Me.Buttonb20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonb20.Location = New System.Drawing.Point(1344, 570)
        Me.Buttonb20.Name = "Buttonb20"
        Me.Buttonb20.Size = New System.Drawing.Size(144, 83)
        Me.Buttonb20.TabIndex = 146
        Me.Buttonb20.UseVisualStyleBackColor = True
        Me.Buttonb20.Visible = False
        '
        'Buttonb5
        '
        Me.Buttonb5.BackgroundImage = My.Resources.Resources.Billete5
        Me.Buttonb5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonb5.Location = New System.Drawing.Point(1008, 570)
        Me.Buttonb5.Name = "Buttonb5"
        Me.Buttonb5.Size = New System.Drawing.Size(144, 83)
        Me.Buttonb5.TabIndex = 144
        Me.Buttonb5.UseVisualStyleBackColor = True
        Me.Buttonb5.Visible = False
        '
        'Button2COME
        '
        Me.Button2COME.BackgroundImage = My.Resources.Resources.menos
        Me.Button2COME.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2COME.Location = New System.Drawing.Point(1005, 348)
        Me.Button2COME.Name = "Button2COME"
        Me.Button2COME.Size = New System.Drawing.Size(139, 122)
        Me.Button2COME.TabIndex = 2
        Me.Button2COME.UseVisualStyleBackColor = True
        '
        'Button1COMA
        '
        Me.Button1COMA.BackgroundImage = My.Resources.Resources.mas3
        Me.Button1COMA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1COMA.Location = New System.Drawing.Point(1005, 206)
        Me.Button1COMA.Name = "Button1COMA"
        Me.Button1COMA.Size = New System.Drawing.Size(141, 126)
        Me.Button1COMA.TabIndex = 1
        Me.Button1COMA.UseVisualStyleBackColor = True
        '
        'VentaProductos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaGreen
        Me.ClientSize = New System.Drawing.Size(1587, 771)
        Me.Controls.Add(Me.Buttonliment)
        Me.Controls.Add(Me.DataGridViewventa)
        Me.Controls.Add(Me.Buttonlimp)
        Me.Controls.Add(Me.TextBoxdev)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxent)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Buttonb50)
        Me.Controls.Add(Me.Buttonb20)
        Me.Controls.Add(Me.Buttonb10)
        Me.Controls.Add(Me.Buttonb5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Buttonver)
        Me.Controls.Add(Me.Labelnb)
        Me.Controls.Add(Me.PanelCombinados)
        Me.Controls.Add(Me.PanelComida)
        Me.Controls.Add(Me.PanelBebidas)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.TextBoxtotal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2COME)
        Me.Controls.Add(Me.Button1COMA)
        Me.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VentaProductos"
        Me.Text = "Venta de Productos"
        Me.PanelBebidas.ResumeLayout(False)
        Me.PanelBebidas.PerformLayout()
        Me.PanelComida.ResumeLayout(False)
        Me.PanelComida.PerformLayout()
        CType(Me.DataGridViewventa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCombinados.ResumeLayout(False)
        Me.PanelCombinados.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Buttoncocacola As System.Windows.Forms.Button
    Friend WithEvents Button1COMA As System.Windows.Forms.Button
    Friend WithEvents Button2COME As System.Windows.Forms.Button
    Friend WithEvents Buttonfl As System.Windows.Forms.Button
    Friend WithEvents Buttonfn As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxtotal As System.Windows.Forms.TextBox
    Friend WithEvents Buttoncervsin As System.Windows.Forms.Button
    Friend WithEvents Buttonzumo As System.Windows.Forms.Button
    Friend WithEvents Buttonagua As System.Windows.Forms.Button
    Friend WithEvents Buttonnes As System.Windows.Forms.Button
    Friend WithEvents Buttontonica As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PanelBebidas As System.Windows.Forms.Panel
    Friend WithEvents Labelnb As System.Windows.Forms.Label
    Friend WithEvents Buttoncerv As System.Windows.Forms.Button
    Friend WithEvents Buttonver As System.Windows.Forms.Button
    Friend WithEvents PanelComida As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Buttonpata As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Buttonganch As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Buttonlimp As System.Windows.Forms.Button
    Friend WithEvents TextBoxdev As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxent As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Buttonb50 As System.Windows.Forms.Button
    Friend WithEvents Buttonb20 As System.Windows.Forms.Button
    Friend WithEvents Buttonb10 As System.Windows.Forms.Button
    Friend WithEvents Buttonb5 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewventa As System.Windows.Forms.DataGridView
    Friend WithEvents Buttonliment As System.Windows.Forms.Button
    Friend WithEvents Cant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanelCombinados As System.Windows.Forms.Panel
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
