Partial Class AgendaCitas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AgendaCitas))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Labelagimageng = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBoxagg = New System.Windows.Forms.PictureBox()
        Me.LbFechaSel = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Labelhoyfecha = New System.Windows.Forms.Label()
        Me.LbAvanza = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.LbAtras = New System.Windows.Forms.Label()
        Me.LbHoy = New System.Windows.Forms.Label()
        Me.LbMes = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControlCita = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.ComboBoxCTCentro = New System.Windows.Forms.ComboBox()
        Me.LabelHDisp = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ComboBoxempnc = New System.Windows.Forms.ComboBox()
        Me.TextBoxncasunt = New System.Windows.Forms.TextBox()
        Me.TextBoxnctra = New System.Windows.Forms.TextBox()
        Me.TextBoxNOMTRA = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Buttonncgua = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.ListBox1ag = New System.Windows.Forms.ListBox()
        Me.DateTimePickerfcitanueva = New System.Windows.Forms.DateTimePicker()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.MaskedTextBoxnchoraf = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxnchora = New System.Windows.Forms.MaskedTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LabelCitaSeleccb = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.DateTimePickercbct = New System.Windows.Forms.DateTimePicker()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.MaskedTextBoxcbct = New System.Windows.Forms.MaskedTextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LabelCitaSeleccb2 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBoxobservaag = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.DataGridViewcitas = New System.Windows.Forms.DataGridView()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBoxagg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControlCita.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridViewcitas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 185)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 535)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1164, 185)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 535)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Labelagimageng)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.PictureBoxagg)
        Me.Panel4.Controls.Add(Me.LbFechaSel)
        Me.Panel4.Controls.Add(Me.Label44)
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(10, 653)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1154, 67)
        Me.Panel4.TabIndex = 3
        '
        'Labelagimageng
        '
        Me.Labelagimageng.AutoSize = True
        Me.Labelagimageng.BackColor = System.Drawing.Color.Transparent
        Me.Labelagimageng.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelagimageng.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelagimageng.Location = New System.Drawing.Point(683, 19)
        Me.Labelagimageng.Name = "Labelagimageng"
        Me.Labelagimageng.Size = New System.Drawing.Size(85, 16)
        Me.Labelagimageng.TabIndex = 347
        Me.Labelagimageng.Text = "Sin imagen"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(580, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(99, 23)
        Me.Button2.TabIndex = 345
        Me.Button2.Text = "Cargar imagen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBoxagg
        '
        Me.PictureBoxagg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxagg.Location = New System.Drawing.Point(836, 6)
        Me.PictureBoxagg.Name = "PictureBoxagg"
        Me.PictureBoxagg.Size = New System.Drawing.Size(54, 55)
        Me.PictureBoxagg.TabIndex = 346
        Me.PictureBoxagg.TabStop = False
        '
        'LbFechaSel
        '
        Me.LbFechaSel.AutoSize = True
        Me.LbFechaSel.BackColor = System.Drawing.Color.Transparent
        Me.LbFechaSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbFechaSel.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LbFechaSel.Location = New System.Drawing.Point(194, 11)
        Me.LbFechaSel.Name = "LbFechaSel"
        Me.LbFechaSel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbFechaSel.Size = New System.Drawing.Size(0, 24)
        Me.LbFechaSel.TabIndex = 310
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label44.Location = New System.Drawing.Point(9, 11)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(188, 24)
        Me.Label44.TabIndex = 309
        Me.Label44.Text = "Fecha selecionada"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNLARGOpasc
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(926, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(222, 43)
        Me.Button1.TabIndex = 305
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1140, 185)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(24, 468)
        Me.Panel5.TabIndex = 5
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.SeaGreen
        Me.Panel6.Controls.Add(Me.Labelhoyfecha)
        Me.Panel6.Controls.Add(Me.LbAvanza)
        Me.Panel6.Controls.Add(Me.Label52)
        Me.Panel6.Controls.Add(Me.Label51)
        Me.Panel6.Controls.Add(Me.Label50)
        Me.Panel6.Controls.Add(Me.Label49)
        Me.Panel6.Controls.Add(Me.Label48)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Controls.Add(Me.Label43)
        Me.Panel6.Controls.Add(Me.LbAtras)
        Me.Panel6.Controls.Add(Me.LbHoy)
        Me.Panel6.Controls.Add(Me.LbMes)
        Me.Panel6.Controls.Add(Me.Label42)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.Label21)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label41)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label40)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.Label26)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.Label39)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.Label25)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.Label38)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Panel6.Controls.Add(Me.Label30)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.Label36)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Controls.Add(Me.Label22)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(10, 185)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(405, 468)
        Me.Panel6.TabIndex = 6
        '
        'Labelhoyfecha
        '
        Me.Labelhoyfecha.AutoSize = True
        Me.Labelhoyfecha.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Labelhoyfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelhoyfecha.Location = New System.Drawing.Point(58, 427)
        Me.Labelhoyfecha.Name = "Labelhoyfecha"
        Me.Labelhoyfecha.Size = New System.Drawing.Size(107, 24)
        Me.Labelhoyfecha.TabIndex = 2
        Me.Labelhoyfecha.Text = "Enero 2022"
        '
        'LbAvanza
        '
        Me.LbAvanza.AutoSize = True
        Me.LbAvanza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LbAvanza.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbAvanza.Location = New System.Drawing.Point(338, 19)
        Me.LbAvanza.Name = "LbAvanza"
        Me.LbAvanza.Size = New System.Drawing.Size(22, 24)
        Me.LbAvanza.TabIndex = 1
        Me.LbAvanza.Text = ">"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.DarkRed
        Me.Label52.Location = New System.Drawing.Point(354, 70)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(24, 24)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "D"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.DarkRed
        Me.Label51.Location = New System.Drawing.Point(299, 70)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(23, 24)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "S"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(244, 70)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(24, 24)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "V"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(188, 70)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(20, 24)
        Me.Label49.TabIndex = 1
        Me.Label49.Text = "J"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(131, 70)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(25, 24)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "X"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(78, 70)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(27, 24)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = "M"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(21, 70)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(21, 24)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "L"
        '
        'LbAtras
        '
        Me.LbAtras.AutoSize = True
        Me.LbAtras.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LbAtras.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbAtras.Location = New System.Drawing.Point(281, 19)
        Me.LbAtras.Name = "LbAtras"
        Me.LbAtras.Size = New System.Drawing.Size(22, 24)
        Me.LbAtras.TabIndex = 1
        Me.LbAtras.Text = "<"
        '
        'LbHoy
        '
        Me.LbHoy.AutoSize = True
        Me.LbHoy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LbHoy.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbHoy.Location = New System.Drawing.Point(9, 427)
        Me.LbHoy.Name = "LbHoy"
        Me.LbHoy.Size = New System.Drawing.Size(47, 24)
        Me.LbHoy.TabIndex = 1
        Me.LbHoy.Text = "Hoy"
        '
        'LbMes
        '
        Me.LbMes.AutoSize = True
        Me.LbMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbMes.Location = New System.Drawing.Point(6, 19)
        Me.LbMes.Name = "LbMes"
        Me.LbMes.Size = New System.Drawing.Size(117, 24)
        Me.LbMes.TabIndex = 1
        Me.LbMes.Text = "Enero 2022"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Khaki
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(342, 358)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(50, 40)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "1"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Khaki
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(342, 308)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(50, 40)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "1"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Khaki
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(342, 257)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(50, 40)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "1"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Khaki
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(342, 207)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 40)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "1"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Khaki
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(342, 157)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 40)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "1"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Khaki
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(342, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 40)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Khaki
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(286, 358)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(50, 40)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "1"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Khaki
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(286, 308)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 40)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "1"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Khaki
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(286, 257)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 40)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Khaki
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(286, 207)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 40)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "1"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Khaki
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(286, 157)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 40)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "1"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Khaki
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(286, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 40)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Khaki
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(230, 358)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(50, 40)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "1"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Khaki
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(230, 308)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(50, 40)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "1"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Khaki
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(230, 257)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 40)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "1"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Khaki
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(230, 207)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 40)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "1"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Khaki
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(230, 157)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 40)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "1"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Khaki
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(230, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 40)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Khaki
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(174, 358)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(50, 40)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "1"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Khaki
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(174, 308)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 40)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "1"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Khaki
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(174, 257)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(50, 40)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "1"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Khaki
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(174, 207)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 40)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "1"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Khaki
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(174, 157)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 40)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "1"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Khaki
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(174, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 40)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Khaki
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(118, 358)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(50, 40)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "1"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Khaki
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(118, 308)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 40)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "1"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Khaki
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(118, 257)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 40)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "1"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Khaki
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(118, 207)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 40)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "1"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Khaki
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(118, 157)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 40)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "1"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Khaki
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(118, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 40)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Khaki
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(62, 358)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(50, 40)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "1"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Khaki
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(62, 308)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 40)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "1"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Khaki
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(62, 257)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 40)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "1"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Khaki
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(62, 207)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 40)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "1"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Khaki
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(62, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 40)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Khaki
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(62, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 40)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Khaki
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 358)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 40)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "1"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Khaki
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 308)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(50, 40)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "1"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Khaki
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 257)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(50, 40)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "1"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Khaki
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 207)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 40)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "1"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Khaki
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 157)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 40)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "1"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Khaki
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControlCita)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1174, 185)
        Me.Panel1.TabIndex = 0
        '
        'TabControlCita
        '
        Me.TabControlCita.Controls.Add(Me.TabPage1)
        Me.TabControlCita.Controls.Add(Me.TabPage2)
        Me.TabControlCita.Controls.Add(Me.TabPage3)
        Me.TabControlCita.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlCita.ItemSize = New System.Drawing.Size(150, 30)
        Me.TabControlCita.Location = New System.Drawing.Point(0, 0)
        Me.TabControlCita.Name = "TabControlCita"
        Me.TabControlCita.SelectedIndex = 0
        Me.TabControlCita.Size = New System.Drawing.Size(1174, 185)
        Me.TabControlCita.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.Controls.Add(Me.Label66)
        Me.TabPage1.Controls.Add(Me.ComboBoxCTCentro)
        Me.TabPage1.Controls.Add(Me.LabelHDisp)
        Me.TabPage1.Controls.Add(Me.Label62)
        Me.TabPage1.Controls.Add(Me.Label61)
        Me.TabPage1.Controls.Add(Me.ComboBoxempnc)
        Me.TabPage1.Controls.Add(Me.TextBoxncasunt)
        Me.TabPage1.Controls.Add(Me.TextBoxnctra)
        Me.TabPage1.Controls.Add(Me.TextBoxNOMTRA)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.Buttonncgua)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.ListBox1ag)
        Me.TabPage1.Controls.Add(Me.DateTimePickerfcitanueva)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label53)
        Me.TabPage1.Controls.Add(Me.Label64)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.MaskedTextBoxnchoraf)
        Me.TabPage1.Controls.Add(Me.MaskedTextBoxnchora)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1166, 147)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "NUEVA CITA   "
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Location = New System.Drawing.Point(260, 60)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(88, 16)
        Me.Label66.TabIndex = 347
        Me.Label66.Text = "Delegación"
        '
        'ComboBoxCTCentro
        '
        Me.ComboBoxCTCentro.FormattingEnabled = True
        Me.ComboBoxCTCentro.Location = New System.Drawing.Point(260, 79)
        Me.ComboBoxCTCentro.Name = "ComboBoxCTCentro"
        Me.ComboBoxCTCentro.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxCTCentro.TabIndex = 346
        Me.ComboBoxCTCentro.Text = "Madrid"
        '
        'LabelHDisp
        '
        Me.LabelHDisp.AutoSize = True
        Me.LabelHDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.LabelHDisp.ForeColor = System.Drawing.Color.Black
        Me.LabelHDisp.Location = New System.Drawing.Point(177, 113)
        Me.LabelHDisp.Name = "LabelHDisp"
        Me.LabelHDisp.Size = New System.Drawing.Size(75, 20)
        Me.LabelHDisp.TabIndex = 345
        Me.LabelHDisp.Text = "Ninguna"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(25, 113)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(162, 20)
        Me.Label62.TabIndex = 345
        Me.Label62.Text = "Horas disponibles: "
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(257, 14)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(80, 20)
        Me.Label61.TabIndex = 344
        Me.Label61.Text = "Empresa"
        '
        'ComboBoxempnc
        '
        Me.ComboBoxempnc.FormattingEnabled = True
        Me.ComboBoxempnc.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxempnc.Location = New System.Drawing.Point(259, 37)
        Me.ComboBoxempnc.Name = "ComboBoxempnc"
        Me.ComboBoxempnc.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxempnc.TabIndex = 3
        Me.ComboBoxempnc.Text = "ETT"
        '
        'TextBoxncasunt
        '
        Me.TextBoxncasunt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxncasunt.Location = New System.Drawing.Point(656, 37)
        Me.TextBoxncasunt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxncasunt.Multiline = True
        Me.TextBoxncasunt.Name = "TextBoxncasunt"
        Me.TextBoxncasunt.Size = New System.Drawing.Size(320, 59)
        Me.TextBoxncasunt.TabIndex = 6
        '
        'TextBoxnctra
        '
        Me.TextBoxnctra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxnctra.Location = New System.Drawing.Point(361, 39)
        Me.TextBoxnctra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxnctra.Name = "TextBoxnctra"
        Me.TextBoxnctra.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxnctra.TabIndex = 4
        '
        'TextBoxNOMTRA
        '
        Me.TextBoxNOMTRA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxNOMTRA.Location = New System.Drawing.Point(406, 39)
        Me.TextBoxNOMTRA.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxNOMTRA.Name = "TextBoxNOMTRA"
        Me.TextBoxNOMTRA.Size = New System.Drawing.Size(244, 20)
        Me.TextBoxNOMTRA.TabIndex = 5
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(652, 14)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(66, 20)
        Me.Label55.TabIndex = 341
        Me.Label55.Text = "Asunto"
        '
        'Buttonncgua
        '
        Me.Buttonncgua.BackColor = System.Drawing.Color.Transparent
        Me.Buttonncgua.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Buttonncgua.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonncgua.FlatAppearance.BorderSize = 0
        Me.Buttonncgua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonncgua.Location = New System.Drawing.Point(867, 106)
        Me.Buttonncgua.Name = "Buttonncgua"
        Me.Buttonncgua.Size = New System.Drawing.Size(109, 35)
        Me.Buttonncgua.TabIndex = 7
        Me.Buttonncgua.UseVisualStyleBackColor = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label45.Location = New System.Drawing.Point(870, 8)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(283, 24)
        Me.Label45.TabIndex = 310
        Me.Label45.Text = "Nueva cita soporte trabajador"
        '
        'ListBox1ag
        '
        Me.ListBox1ag.FormattingEnabled = True
        Me.ListBox1ag.Location = New System.Drawing.Point(406, 61)
        Me.ListBox1ag.Name = "ListBox1ag"
        Me.ListBox1ag.Size = New System.Drawing.Size(244, 82)
        Me.ListBox1ag.TabIndex = 339
        Me.ListBox1ag.Visible = False
        '
        'DateTimePickerfcitanueva
        '
        Me.DateTimePickerfcitanueva.Enabled = False
        Me.DateTimePickerfcitanueva.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfcitanueva.Location = New System.Drawing.Point(50, 37)
        Me.DateTimePickerfcitanueva.Name = "DateTimePickerfcitanueva"
        Me.DateTimePickerfcitanueva.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerfcitanueva.TabIndex = 0
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label46.Location = New System.Drawing.Point(49, 13)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(36, 20)
        Me.Label46.TabIndex = 246
        Me.Label46.Text = "Día"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(402, 15)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(95, 20)
        Me.Label53.TabIndex = 340
        Me.Label53.Text = "Trabajador"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(194, 13)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 20)
        Me.Label64.TabIndex = 251
        Me.Label64.Text = "Hora F"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(134, 13)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(48, 20)
        Me.Label54.TabIndex = 251
        Me.Label54.Text = "Hora"
        '
        'MaskedTextBoxnchoraf
        '
        Me.MaskedTextBoxnchoraf.Location = New System.Drawing.Point(198, 37)
        Me.MaskedTextBoxnchoraf.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBoxnchoraf.Mask = "00:00"
        Me.MaskedTextBoxnchoraf.Name = "MaskedTextBoxnchoraf"
        Me.MaskedTextBoxnchoraf.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBoxnchoraf.TabIndex = 2
        Me.MaskedTextBoxnchoraf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxnchoraf.ValidatingType = GetType(Date)
        '
        'MaskedTextBoxnchora
        '
        Me.MaskedTextBoxnchora.Location = New System.Drawing.Point(138, 37)
        Me.MaskedTextBoxnchora.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBoxnchora.Mask = "00:00"
        Me.MaskedTextBoxnchora.Name = "MaskedTextBoxnchora"
        Me.MaskedTextBoxnchora.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBoxnchora.TabIndex = 1
        Me.MaskedTextBoxnchora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxnchora.ValidatingType = GetType(Date)
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage2.Controls.Add(Me.LabelCitaSeleccb)
        Me.TabPage2.Controls.Add(Me.Label63)
        Me.TabPage2.Controls.Add(Me.Label57)
        Me.TabPage2.Controls.Add(Me.DateTimePickercbct)
        Me.TabPage2.Controls.Add(Me.Label58)
        Me.TabPage2.Controls.Add(Me.Label60)
        Me.TabPage2.Controls.Add(Me.MaskedTextBoxcbct)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1166, 147)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "CAMBIAR CITA   "
        '
        'LabelCitaSeleccb
        '
        Me.LabelCitaSeleccb.AutoSize = True
        Me.LabelCitaSeleccb.BackColor = System.Drawing.Color.Transparent
        Me.LabelCitaSeleccb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCitaSeleccb.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelCitaSeleccb.Location = New System.Drawing.Point(214, 91)
        Me.LabelCitaSeleccb.Name = "LabelCitaSeleccb"
        Me.LabelCitaSeleccb.Size = New System.Drawing.Size(89, 24)
        Me.LabelCitaSeleccb.TabIndex = 350
        Me.LabelCitaSeleccb.Text = "Ninguna"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label63.Location = New System.Drawing.Point(34, 91)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(176, 24)
        Me.Label63.TabIndex = 349
        Me.Label63.Text = "Cita selecionada: "
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label57.Location = New System.Drawing.Point(1030, 13)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(125, 24)
        Me.Label57.TabIndex = 347
        Me.Label57.Text = "Cambiar cita"
        '
        'DateTimePickercbct
        '
        Me.DateTimePickercbct.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercbct.Location = New System.Drawing.Point(36, 39)
        Me.DateTimePickercbct.Name = "DateTimePickercbct"
        Me.DateTimePickercbct.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercbct.TabIndex = 343
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label58.Location = New System.Drawing.Point(36, 17)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(36, 20)
        Me.Label58.TabIndex = 344
        Me.Label58.Text = "Día"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(120, 19)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(48, 20)
        Me.Label60.TabIndex = 346
        Me.Label60.Text = "Hora"
        '
        'MaskedTextBoxcbct
        '
        Me.MaskedTextBoxcbct.Location = New System.Drawing.Point(124, 39)
        Me.MaskedTextBoxcbct.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBoxcbct.Mask = "00:00"
        Me.MaskedTextBoxcbct.Name = "MaskedTextBoxcbct"
        Me.MaskedTextBoxcbct.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBoxcbct.TabIndex = 345
        Me.MaskedTextBoxcbct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBoxcbct.ValidatingType = GetType(Date)
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(184, 31)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(109, 35)
        Me.Button5.TabIndex = 348
        Me.Button5.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage3.Controls.Add(Me.LabelCitaSeleccb2)
        Me.TabPage3.Controls.Add(Me.Label65)
        Me.TabPage3.Controls.Add(Me.CheckBox1)
        Me.TabPage3.Controls.Add(Me.TextBoxobservaag)
        Me.TabPage3.Controls.Add(Me.Label56)
        Me.TabPage3.Controls.Add(Me.Label59)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1166, 147)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "AÑADIR RESULTADO CITA"
        '
        'LabelCitaSeleccb2
        '
        Me.LabelCitaSeleccb2.AutoSize = True
        Me.LabelCitaSeleccb2.BackColor = System.Drawing.Color.Transparent
        Me.LabelCitaSeleccb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCitaSeleccb2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelCitaSeleccb2.Location = New System.Drawing.Point(200, 111)
        Me.LabelCitaSeleccb2.Name = "LabelCitaSeleccb2"
        Me.LabelCitaSeleccb2.Size = New System.Drawing.Size(89, 24)
        Me.LabelCitaSeleccb2.TabIndex = 352
        Me.LabelCitaSeleccb2.Text = "Ninguna"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label65.Location = New System.Drawing.Point(20, 111)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(176, 24)
        Me.Label65.TabIndex = 351
        Me.Label65.Text = "Cita selecionada: "
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(452, 79)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox1.TabIndex = 347
        Me.CheckBox1.Text = "Cita resuelta"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBoxobservaag
        '
        Me.TextBoxobservaag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxobservaag.Location = New System.Drawing.Point(19, 37)
        Me.TextBoxobservaag.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxobservaag.Multiline = True
        Me.TextBoxobservaag.Name = "TextBoxobservaag"
        Me.TextBoxobservaag.Size = New System.Drawing.Size(416, 59)
        Me.TextBoxobservaag.TabIndex = 345
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(25, 17)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(91, 20)
        Me.Label56.TabIndex = 344
        Me.Label56.Text = "Resultado"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label59.Location = New System.Drawing.Point(901, 17)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(253, 24)
        Me.Label59.TabIndex = 343
        Me.Label59.Text = "Añadir resultado de la cita"
        Me.Label59.UseMnemonic = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(441, 37)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(109, 35)
        Me.Button6.TabIndex = 346
        Me.Button6.UseVisualStyleBackColor = False
        '
        'DataGridViewcitas
        '
        Me.DataGridViewcitas.AllowUserToAddRows = False
        Me.DataGridViewcitas.AllowUserToDeleteRows = False
        Me.DataGridViewcitas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewcitas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewcitas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewcitas.EnableHeadersVisualStyles = False
        Me.DataGridViewcitas.Location = New System.Drawing.Point(415, 185)
        Me.DataGridViewcitas.Name = "DataGridViewcitas"
        Me.DataGridViewcitas.Size = New System.Drawing.Size(725, 468)
        Me.DataGridViewcitas.TabIndex = 7
        '
        'AgendaCitas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1174, 720)
        Me.Controls.Add(Me.DataGridViewcitas)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AgendaCitas"
        Me.Text = "AgendaCitas"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBoxagg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabControlCita.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridViewcitas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
