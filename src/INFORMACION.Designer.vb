Partial Class INFORMACION
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.ButtonOUTBCN = New System.Windows.Forms.Button()
        Me.DataGridView1INF = New System.Windows.Forms.DataGridView()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.PanelEstado = New System.Windows.Forms.Panel()
        Me.LabelEstado = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ButtonIncidencia = New System.Windows.Forms.Button()
        Me.ButtonCita = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialogDoc = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.DataGridView1INF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelEstado.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOUTBCN)
        Me.Panel1.Controls.Add(Me.Button20)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Button19)
        Me.Panel1.Controls.Add(Me.Button14)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.TextBox8)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.TextBox5)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1250, 120)
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Nombre"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 28)
        Me.TextBox1.Size = New System.Drawing.Size(220, 20)
        Me.TextBox1.Name = "TextBox1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "DNI"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(240, 28)
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.Name = "TextBox2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(350, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Telefono"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(350, 28)
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.Name = "TextBox3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(460, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "SYDANIA"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(460, 28)
        Me.TextBox5.Size = New System.Drawing.Size(70, 20)
        Me.TextBox5.Name = "TextBox5"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(540, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Poblacion"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(540, 28)
        Me.TextBox6.Size = New System.Drawing.Size(120, 20)
        Me.TextBox6.Name = "TextBox6"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(670, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Email"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(670, 28)
        Me.TextBox8.Size = New System.Drawing.Size(180, 20)
        Me.TextBox8.Name = "TextBox8"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(860, 24)
        Me.Button1.Size = New System.Drawing.Size(90, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Buscar"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(955, 24)
        Me.Button2.Size = New System.Drawing.Size(90, 28)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button3.Location = New System.Drawing.Point(10, 70)
        Me.Button3.Size = New System.Drawing.Size(70, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "ETT"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button4.Location = New System.Drawing.Point(85, 70)
        Me.Button4.Size = New System.Drawing.Size(70, 32)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "OUT"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button5.Location = New System.Drawing.Point(160, 70)
        Me.Button5.Size = New System.Drawing.Size(70, 32)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "ALD"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button14.Location = New System.Drawing.Point(235, 70)
        Me.Button14.Size = New System.Drawing.Size(70, 32)
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "RIA"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button19.Location = New System.Drawing.Point(310, 70)
        Me.Button19.Size = New System.Drawing.Size(70, 32)
        Me.Button19.Name = "Button19"
        Me.Button19.Text = "HOR"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(405, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Copiar a:"
        Me.Label11.Visible = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(475, 70)
        Me.Button10.Size = New System.Drawing.Size(100, 32)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "OUTSOURCING"
        Me.Button10.Visible = False
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(580, 70)
        Me.Button9.Size = New System.Drawing.Size(100, 32)
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "AL DETALLE"
        Me.Button9.Visible = False
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(685, 70)
        Me.Button11.Size = New System.Drawing.Size(100, 32)
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "RIA"
        Me.Button11.Visible = False
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(790, 70)
        Me.Button20.Size = New System.Drawing.Size(100, 32)
        Me.Button20.Name = "Button20"
        Me.Button20.Text = "HORECA"
        Me.Button20.Visible = True
        Me.Button20.UseVisualStyleBackColor = False
        '
        'ButtonOUTBCN
        '
        Me.ButtonOUTBCN.Location = New System.Drawing.Point(895, 70)
        Me.ButtonOUTBCN.Size = New System.Drawing.Size(100, 32)
        Me.ButtonOUTBCN.Name = "ButtonOUTBCN"
        Me.ButtonOUTBCN.Text = "OUT BCN"
        Me.ButtonOUTBCN.Visible = False
        Me.ButtonOUTBCN.UseVisualStyleBackColor = False
        '
        'DataGridView1INF
        '
        Me.DataGridView1INF.AllowUserToAddRows = False
        Me.DataGridView1INF.AllowUserToDeleteRows = False
        Me.DataGridView1INF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1INF.Location = New System.Drawing.Point(10, 130)
        Me.DataGridView1INF.ReadOnly = True
        Me.DataGridView1INF.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1INF.Size = New System.Drawing.Size(800, 360)
        Me.DataGridView1INF.Name = "DataGridView1INF"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(820, 130)
        Me.PictureBox2.Size = New System.Drawing.Size(150, 180)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.Name = "PictureBox2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(980, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Trabajador"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(980, 148)
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(260, 20)
        Me.TextBox4.Name = "TextBox4"
        '
        'PanelEstado
        '
        Me.PanelEstado.Controls.Add(Me.LabelEstado)
        Me.PanelEstado.BackColor = System.Drawing.Color.LightGray
        Me.PanelEstado.Location = New System.Drawing.Point(980, 178)
        Me.PanelEstado.Size = New System.Drawing.Size(260, 30)
        Me.PanelEstado.Name = "PanelEstado"
        '
        'LabelEstado
        '
        Me.LabelEstado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelEstado.Location = New System.Drawing.Point(0, 0)
        Me.LabelEstado.Size = New System.Drawing.Size(260, 30)
        Me.LabelEstado.Name = "LabelEstado"
        Me.LabelEstado.Text = ""
        Me.LabelEstado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(980, 218)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Valoraciones:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(1080, 218)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(980, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Incidencias:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1080, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "0"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(820, 320)
        Me.Button7.Size = New System.Drawing.Size(200, 32)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Contratos"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'ButtonIncidencia
        '
        Me.ButtonIncidencia.Location = New System.Drawing.Point(1030, 320)
        Me.ButtonIncidencia.Size = New System.Drawing.Size(200, 32)
        Me.ButtonIncidencia.Name = "ButtonIncidencia"
        Me.ButtonIncidencia.Text = "Nueva incidencia"
        Me.ButtonIncidencia.UseVisualStyleBackColor = False
        '
        'ButtonCita
        '
        Me.ButtonCita.Location = New System.Drawing.Point(820, 360)
        Me.ButtonCita.Size = New System.Drawing.Size(200, 32)
        Me.ButtonCita.Name = "ButtonCita"
        Me.ButtonCita.Text = "Cita"
        Me.ButtonCita.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(1030, 360)
        Me.Button12.Size = New System.Drawing.Size(200, 32)
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Uniformes"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(820, 400)
        Me.Button15.Size = New System.Drawing.Size(200, 32)
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "Ausencia"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(1030, 400)
        Me.Button17.Size = New System.Drawing.Size(200, 32)
        Me.Button17.Name = "Button17"
        Me.Button17.Text = "Comentarios"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(820, 440)
        Me.Button13.Size = New System.Drawing.Size(200, 32)
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Cursos"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(1030, 440)
        Me.Button18.Size = New System.Drawing.Size(200, 32)
        Me.Button18.Name = "Button18"
        Me.Button18.Text = "Enviar documento"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 500)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Incidencias del trabajador"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(10, 520)
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(1230, 220)
        Me.DataGridView2.Name = "DataGridView2"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(1030, 480)
        Me.Button6.Size = New System.Drawing.Size(200, 32)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Contratos"
        Me.Button6.Visible = False
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(820, 480)
        Me.Button8.Size = New System.Drawing.Size(200, 32)
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Button8"
        Me.Button8.Visible = False
        Me.Button8.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(1200, 130)
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(1200, 180)
        Me.PictureBox3.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button16)
        Me.Panel2.Controls.Add(Me.TextBox7)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Location = New System.Drawing.Point(820, 480)
        Me.Panel2.Size = New System.Drawing.Size(420, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(0, 5)
        Me.Label12.Size = New System.Drawing.Size(60, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Label12"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(0, 5)
        Me.Label17.Size = New System.Drawing.Size(60, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Desde"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(60, 5)
        Me.DateTimePicker1.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(165, 5)
        Me.Label18.Size = New System.Drawing.Size(50, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Hasta"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(215, 5)
        Me.DateTimePicker2.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(0, 5)
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Label13"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(320, 5)
        Me.TextBox7.Size = New System.Drawing.Size(60, 20)
        Me.TextBox7.Name = "TextBox7"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(385, 5)
        Me.Button16.Size = New System.Drawing.Size(35, 20)
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "Button16"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(980, 262)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Label15"
        Me.Label15.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(980, 262)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Label19"
        Me.Label19.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'INFORMACION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1250, 750)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.ButtonCita)
        Me.Controls.Add(Me.ButtonIncidencia)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PanelEstado)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.DataGridView1INF)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "INFORMACION"
        Me.Text = "Informacion Trabajadores"
        CType(Me.DataGridView1INF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelEstado.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents DataGridView1INF As DataGridView
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Button12 As Button
    Friend WithEvents ButtonCita As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents ButtonIncidencia As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Button11 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents Button16 As Button
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Button17 As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Button13 As Button
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Button18 As Button
    Friend WithEvents FolderBrowserDialogDoc As FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label19 As Label
    Friend WithEvents PanelEstado As Panel
    Friend WithEvents LabelEstado As Label
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents ButtonOUTBCN As Button
End Class
