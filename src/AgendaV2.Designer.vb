Partial Class AgendaV2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewAG2 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControlag = New System.Windows.Forms.TabControl()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelAGDpto = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1AG2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePicker2AG2 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBoxIGFechas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNU = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPE = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCR = New System.Windows.Forms.CheckBox()
        Me.CheckBoxtodos = New System.Windows.Forms.CheckBox()
        Me.CheckBoxescaladas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxant = New System.Windows.Forms.CheckBox()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.labelagcant = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PictureBoxaanticipo = New System.Windows.Forms.PictureBox()
        Me.Buttoncita = New System.Windows.Forms.Button()
        Me.ButtonNuevGes = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Buttonreenvio = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxusu = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxorg = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxact = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxtti = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBoxtra = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxemp = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxtip = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxdet = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxrec = New System.Windows.Forms.TextBox()
        Me.Buttonlimp = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridViewAG2D = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Labelagid = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxNACC = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxDEP = New System.Windows.Forms.ComboBox()
        Me.CheckBoxhoteles = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCERENT = New System.Windows.Forms.CheckBox()
        Me.ButtonIMG2 = New System.Windows.Forms.Button()
        Me.LabelIMG2 = New System.Windows.Forms.Label()
        Me.PictureBoxIMG2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureBoxNTRZ = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.ListBoxempguvGCnt = New System.Windows.Forms.ListBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ComboBoxDelSel = New System.Windows.Forms.ComboBox()
        Me.ListBox1ag = New System.Windows.Forms.ListBox()
        Me.ListBoxcandi = New System.Windows.Forms.ListBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxAGTTINT = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBoxNOMTRA = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBoxcanditti = New System.Windows.Forms.TextBox()
        Me.TextBoxcandinombre = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxagnptp = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBoxagnpre = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxagdptnt = New System.Windows.Forms.ComboBox()
        Me.CheckBoxhotelesn = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxagcant = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Labelmaxat = New System.Windows.Forms.Label()
        Me.Labelfp = New System.Windows.Forms.Label()
        Me.DateTimePickerfp = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxdetalle = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Labelagimagen = New System.Windows.Forms.Label()
        Me.PictureBoxag = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PictureBoxagbnp = New System.Windows.Forms.PictureBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ComboBoxdelunf = New System.Windows.Forms.ComboBox()
        Me.ListBoxIFLIST = New System.Windows.Forms.ListBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBoxUFTTI = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBoxUFNOMB = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBoxgtprenda = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBoxufsexo = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBoxuftalla = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxufcant = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBoxufobserva = New System.Windows.Forms.TextBox()
        Me.CheckBoxsincosteuf = New System.Windows.Forms.CheckBox()
        Me.CheckBoxnuevoAG = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSegManoAG = New System.Windows.Forms.CheckBox()
        Me.CheckBoxcurso = New System.Windows.Forms.CheckBox()
        Me.CheckBoxfp = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PictureBoxufsolicita = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControlag.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.DataGridViewAG2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxaanticipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewAG2D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxIMG2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNTRZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxagbnp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxufsolicita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DataGridViewAG2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 140)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(840, 640)
        Me.Panel3.TabIndex = 0
        '
        'DataGridViewAG2
        '
        Me.DataGridViewAG2.AllowUserToAddRows = False
        Me.DataGridViewAG2.AllowUserToDeleteRows = False
        Me.DataGridViewAG2.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewAG2.BackgroundColor = System.Drawing.Color.DarkSeaGreen
        Me.DataGridViewAG2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAG2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewAG2.EnableHeadersVisualStyles = False
        Me.DataGridViewAG2.ReadOnly = True
        Me.DataGridViewAG2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewAG2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewAG2.Name = "DataGridViewAG2"
        Me.DataGridViewAG2.Size = New System.Drawing.Size(800, 500)
        Me.DataGridViewAG2.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControlag)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(840, 140)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(540, 640)
        Me.Panel2.TabIndex = 2
        '
        'TabControlag
        '
        Me.TabControlag.Controls.Add(Me.TabPage1)
        Me.TabControlag.Controls.Add(Me.TabPage2)
        Me.TabControlag.Controls.Add(Me.TabPage3)
        Me.TabControlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlag.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControlag.ItemSize = New System.Drawing.Size(150, 30)
        Me.TabControlag.SelectedIndex = 0
        Me.TabControlag.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlag.Location = New System.Drawing.Point(0, 0)
        Me.TabControlag.Name = "TabControlag"
        Me.TabControlag.Size = New System.Drawing.Size(540, 640)
        Me.TabControlag.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(532, 602)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Seguimiento"
        Me.TabPage1.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.DataGridViewAG2D)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(532, 372)
        Me.Panel4.TabIndex = 5
        '
        'DataGridViewAG2D
        '
        Me.DataGridViewAG2D.AllowUserToAddRows = False
        Me.DataGridViewAG2D.AllowUserToDeleteRows = False
        Me.DataGridViewAG2D.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewAG2D.BackgroundColor = System.Drawing.Color.DarkSeaGreen
        Me.DataGridViewAG2D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAG2D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewAG2D.EnableHeadersVisualStyles = False
        Me.DataGridViewAG2D.ReadOnly = True
        Me.DataGridViewAG2D.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewAG2D.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewAG2D.Name = "DataGridViewAG2D"
        Me.DataGridViewAG2D.Size = New System.Drawing.Size(800, 500)
        Me.DataGridViewAG2D.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.Labelagid)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.TextBoxNACC)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.ComboBoxDEP)
        Me.Panel5.Controls.Add(Me.CheckBoxhoteles)
        Me.Panel5.Controls.Add(Me.CheckBoxCERENT)
        Me.Panel5.Controls.Add(Me.ButtonIMG2)
        Me.Panel5.Controls.Add(Me.LabelIMG2)
        Me.Panel5.Controls.Add(Me.PictureBoxIMG2)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.PictureBoxNTRZ)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 372)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(532, 230)
        Me.Panel5.TabIndex = 7
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Tarea:"
        '
        'Labelagid
        '
        Me.Labelagid.AutoSize = True
        Me.Labelagid.BackColor = System.Drawing.Color.Transparent
        Me.Labelagid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelagid.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelagid.Location = New System.Drawing.Point(65, 8)
        Me.Labelagid.Name = "Labelagid"
        Me.Labelagid.TabIndex = 9
        Me.Labelagid.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Acción"
        '
        'TextBoxNACC
        '
        Me.TextBoxNACC.Multiline = True
        Me.TextBoxNACC.Location = New System.Drawing.Point(8, 52)
        Me.TextBoxNACC.Name = "TextBoxNACC"
        Me.TextBoxNACC.Size = New System.Drawing.Size(515, 60)
        Me.TextBoxNACC.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(8, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Escalar a"
        '
        'ComboBoxDEP
        '
        Me.ComboBoxDEP.FormattingEnabled = True
        Me.ComboBoxDEP.Location = New System.Drawing.Point(90, 120)
        Me.ComboBoxDEP.Name = "ComboBoxDEP"
        Me.ComboBoxDEP.Size = New System.Drawing.Size(200, 21)
        Me.ComboBoxDEP.TabIndex = 13
        '
        'CheckBoxhoteles
        '
        Me.CheckBoxhoteles.AutoSize = True
        Me.CheckBoxhoteles.Location = New System.Drawing.Point(300, 122)
        Me.CheckBoxhoteles.Name = "CheckBoxhoteles"
        Me.CheckBoxhoteles.TabIndex = 14
        Me.CheckBoxhoteles.Text = "Hoteles"
        '
        'CheckBoxCERENT
        '
        Me.CheckBoxCERENT.AutoSize = True
        Me.CheckBoxCERENT.Location = New System.Drawing.Point(390, 122)
        Me.CheckBoxCERENT.Name = "CheckBoxCERENT"
        Me.CheckBoxCERENT.TabIndex = 15
        Me.CheckBoxCERENT.Text = "Cerrar tarea"
        '
        'ButtonIMG2
        '
        Me.ButtonIMG2.UseVisualStyleBackColor = True
        Me.ButtonIMG2.Location = New System.Drawing.Point(8, 160)
        Me.ButtonIMG2.Name = "ButtonIMG2"
        Me.ButtonIMG2.Size = New System.Drawing.Size(80, 26)
        Me.ButtonIMG2.TabIndex = 16
        Me.ButtonIMG2.Text = "Imagen"
        '
        'LabelIMG2
        '
        Me.LabelIMG2.AutoSize = True
        Me.LabelIMG2.BackColor = System.Drawing.Color.Transparent
        Me.LabelIMG2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIMG2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelIMG2.Location = New System.Drawing.Point(95, 165)
        Me.LabelIMG2.Name = "LabelIMG2"
        Me.LabelIMG2.TabIndex = 17
        Me.LabelIMG2.Text = "Sin imagen"
        '
        'PictureBoxIMG2
        '
        Me.PictureBoxIMG2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxIMG2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxIMG2.Location = New System.Drawing.Point(200, 152)
        Me.PictureBoxIMG2.Name = "PictureBoxIMG2"
        Me.PictureBoxIMG2.Size = New System.Drawing.Size(60, 60)
        Me.PictureBoxIMG2.TabIndex = 18
        Me.PictureBoxIMG2.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.cancelar
        Me.PictureBox2.Location = New System.Drawing.Point(265, 152)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 19
        Me.PictureBox2.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label26.Location = New System.Drawing.Point(380, 170)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Guardar"
        '
        'PictureBoxNTRZ
        '
        Me.PictureBoxNTRZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxNTRZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxNTRZ.BackgroundImage = My.Resources.Resources.GUARDAR1
        Me.PictureBoxNTRZ.Location = New System.Drawing.Point(455, 152)
        Me.PictureBoxNTRZ.Name = "PictureBoxNTRZ"
        Me.PictureBoxNTRZ.Size = New System.Drawing.Size(60, 60)
        Me.PictureBoxNTRZ.TabIndex = 21
        Me.PictureBoxNTRZ.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Controls.Add(Me.Panel11)
        Me.TabPage2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(532, 602)
        Me.TabPage2.TabIndex = 22
        Me.TabPage2.Text = "Nueva tarea"
        Me.TabPage2.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.ListBox1ag)
        Me.Panel6.Controls.Add(Me.ListBoxcandi)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.TextBoxAGTTINT)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.TextBoxNOMTRA)
        Me.Panel6.Controls.Add(Me.Panel9)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.ComboBoxagnptp)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.ComboBoxagnpre)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.ComboBoxagdptnt)
        Me.Panel6.Controls.Add(Me.CheckBoxhotelesn)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.TextBoxagcant)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.Labelmaxat)
        Me.Panel6.Controls.Add(Me.Labelfp)
        Me.Panel6.Controls.Add(Me.DateTimePickerfp)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.TextBoxdetalle)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 100)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(532, 502)
        Me.Panel6.TabIndex = 23
        '
        'ListBox1ag
        '
        Me.ListBox1ag.FormattingEnabled = True
        Me.ListBox1ag.Visible = False
        Me.ListBox1ag.Location = New System.Drawing.Point(100, 52)
        Me.ListBox1ag.Name = "ListBox1ag"
        Me.ListBox1ag.Size = New System.Drawing.Size(260, 95)
        Me.ListBox1ag.TabIndex = 24
        '
        'ListBoxcandi
        '
        Me.ListBoxcandi.FormattingEnabled = True
        Me.ListBoxcandi.Visible = False
        Me.ListBoxcandi.Location = New System.Drawing.Point(100, 112)
        Me.ListBoxcandi.Name = "ListBoxcandi"
        Me.ListBoxcandi.Size = New System.Drawing.Size(260, 95)
        Me.ListBoxcandi.TabIndex = 25
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label23.Location = New System.Drawing.Point(380, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "Trabajador"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label13.Location = New System.Drawing.Point(8, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Nº trab."
        '
        'TextBoxAGTTINT
        '
        Me.TextBoxAGTTINT.Location = New System.Drawing.Point(8, 30)
        Me.TextBoxAGTTINT.Name = "TextBoxAGTTINT"
        Me.TextBoxAGTTINT.Size = New System.Drawing.Size(85, 20)
        Me.TextBoxAGTTINT.TabIndex = 28
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label28.Location = New System.Drawing.Point(100, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 29
        Me.Label28.Text = "Nombre"
        '
        'TextBoxNOMTRA
        '
        Me.TextBoxNOMTRA.Location = New System.Drawing.Point(100, 30)
        Me.TextBoxNOMTRA.Name = "TextBoxNOMTRA"
        Me.TextBoxNOMTRA.Size = New System.Drawing.Size(260, 20)
        Me.TextBoxNOMTRA.TabIndex = 30
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label30)
        Me.Panel9.Controls.Add(Me.TextBoxcanditti)
        Me.Panel9.Controls.Add(Me.TextBoxcandinombre)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.None
        Me.Panel9.Location = New System.Drawing.Point(0, 60)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(532, 52)
        Me.Panel9.TabIndex = 31
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label30.Location = New System.Drawing.Point(8, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "Candidato"
        '
        'TextBoxcanditti
        '
        Me.TextBoxcanditti.Location = New System.Drawing.Point(8, 30)
        Me.TextBoxcanditti.Name = "TextBoxcanditti"
        Me.TextBoxcanditti.Size = New System.Drawing.Size(85, 20)
        Me.TextBoxcanditti.TabIndex = 33
        '
        'TextBoxcandinombre
        '
        Me.TextBoxcandinombre.Location = New System.Drawing.Point(100, 30)
        Me.TextBoxcandinombre.Name = "TextBoxcandinombre"
        Me.TextBoxcandinombre.Size = New System.Drawing.Size(260, 20)
        Me.TextBoxcandinombre.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(8, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Acción"
        '
        'ComboBoxagnptp
        '
        Me.ComboBoxagnptp.FormattingEnabled = True
        Me.ComboBoxagnptp.Location = New System.Drawing.Point(120, 120)
        Me.ComboBoxagnptp.Name = "ComboBoxagnptp"
        Me.ComboBoxagnptp.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxagnptp.TabIndex = 36
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label16.Location = New System.Drawing.Point(8, 153)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Recibido"
        '
        'ComboBoxagnpre
        '
        Me.ComboBoxagnpre.FormattingEnabled = True
        Me.ComboBoxagnpre.Location = New System.Drawing.Point(120, 150)
        Me.ComboBoxagnpre.Name = "ComboBoxagnpre"
        Me.ComboBoxagnpre.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxagnpre.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(8, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Para"
        '
        'ComboBoxagdptnt
        '
        Me.ComboBoxagdptnt.FormattingEnabled = True
        Me.ComboBoxagdptnt.Location = New System.Drawing.Point(120, 180)
        Me.ComboBoxagdptnt.Name = "ComboBoxagdptnt"
        Me.ComboBoxagdptnt.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxagdptnt.TabIndex = 40
        '
        'CheckBoxhotelesn
        '
        Me.CheckBoxhotelesn.AutoSize = True
        Me.CheckBoxhotelesn.Location = New System.Drawing.Point(380, 182)
        Me.CheckBoxhotelesn.Name = "CheckBoxhotelesn"
        Me.CheckBoxhotelesn.TabIndex = 41
        Me.CheckBoxhotelesn.Text = "Hoteles"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Visible = False
        Me.Label14.Location = New System.Drawing.Point(8, 213)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Cantidad"
        '
        'TextBoxagcant
        '
        Me.TextBoxagcant.Visible = False
        Me.TextBoxagcant.Location = New System.Drawing.Point(120, 210)
        Me.TextBoxagcant.Name = "TextBoxagcant"
        Me.TextBoxagcant.Size = New System.Drawing.Size(80, 20)
        Me.TextBoxagcant.TabIndex = 43
        Me.TextBoxagcant.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label27.Visible = False
        Me.Label27.Location = New System.Drawing.Point(210, 213)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 44
        Me.Label27.Text = "Máximo"
        '
        'Labelmaxat
        '
        Me.Labelmaxat.AutoSize = True
        Me.Labelmaxat.BackColor = System.Drawing.Color.Transparent
        Me.Labelmaxat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelmaxat.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelmaxat.Visible = False
        Me.Labelmaxat.Location = New System.Drawing.Point(285, 213)
        Me.Labelmaxat.Name = "Labelmaxat"
        Me.Labelmaxat.TabIndex = 45
        Me.Labelmaxat.Text = "0"
        '
        'Labelfp
        '
        Me.Labelfp.AutoSize = True
        Me.Labelfp.BackColor = System.Drawing.Color.Transparent
        Me.Labelfp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelfp.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelfp.Visible = False
        Me.Labelfp.Location = New System.Drawing.Point(8, 243)
        Me.Labelfp.Name = "Labelfp"
        Me.Labelfp.TabIndex = 46
        Me.Labelfp.Text = "Fecha"
        '
        'DateTimePickerfp
        '
        Me.DateTimePickerfp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfp.Visible = False
        Me.DateTimePickerfp.Location = New System.Drawing.Point(120, 240)
        Me.DateTimePickerfp.Name = "DateTimePickerfp"
        Me.DateTimePickerfp.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePickerfp.TabIndex = 47
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(8, 270)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Detalle"
        '
        'TextBoxdetalle
        '
        Me.TextBoxdetalle.Multiline = True
        Me.TextBoxdetalle.Location = New System.Drawing.Point(8, 290)
        Me.TextBoxdetalle.Name = "TextBoxdetalle"
        Me.TextBoxdetalle.Size = New System.Drawing.Size(515, 90)
        Me.TextBoxdetalle.TabIndex = 49
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.Labelagimagen)
        Me.Panel7.Controls.Add(Me.PictureBoxag)
        Me.Panel7.Controls.Add(Me.PictureBox1)
        Me.Panel7.Controls.Add(Me.Label25)
        Me.Panel7.Controls.Add(Me.PictureBoxagbnp)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.None
        Me.Panel7.Location = New System.Drawing.Point(0, 390)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(532, 80)
        Me.Panel7.TabIndex = 50
        '
        'Button1
        '
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Location = New System.Drawing.Point(8, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "Imagen"
        '
        'Labelagimagen
        '
        Me.Labelagimagen.AutoSize = True
        Me.Labelagimagen.BackColor = System.Drawing.Color.Transparent
        Me.Labelagimagen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelagimagen.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelagimagen.Location = New System.Drawing.Point(95, 15)
        Me.Labelagimagen.Name = "Labelagimagen"
        Me.Labelagimagen.TabIndex = 52
        Me.Labelagimagen.Text = "Sin imagen"
        '
        'PictureBoxag
        '
        Me.PictureBoxag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxag.Location = New System.Drawing.Point(200, 5)
        Me.PictureBoxag.Name = "PictureBoxag"
        Me.PictureBoxag.Size = New System.Drawing.Size(70, 70)
        Me.PictureBoxag.TabIndex = 53
        Me.PictureBoxag.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.cancelar
        Me.PictureBox1.Location = New System.Drawing.Point(275, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 54
        Me.PictureBox1.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label25.Location = New System.Drawing.Point(380, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 55
        Me.Label25.Text = "Guardar"
        '
        'PictureBoxagbnp
        '
        Me.PictureBoxagbnp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxagbnp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxagbnp.BackgroundImage = My.Resources.Resources.GUARDAR1
        Me.PictureBoxagbnp.Location = New System.Drawing.Point(455, 8)
        Me.PictureBoxagbnp.Name = "PictureBoxagbnp"
        Me.PictureBoxagbnp.Size = New System.Drawing.Size(64, 64)
        Me.PictureBoxagbnp.TabIndex = 56
        Me.PictureBoxagbnp.TabStop = False
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.ListBoxempguvGCnt)
        Me.Panel11.Controls.Add(Me.Label41)
        Me.Panel11.Controls.Add(Me.ComboBoxDelSel)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(532, 100)
        Me.Panel11.TabIndex = 57
        '
        'ListBoxempguvGCnt
        '
        Me.ListBoxempguvGCnt.FormattingEnabled = True
        Me.ListBoxempguvGCnt.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxempguvGCnt.Location = New System.Drawing.Point(8, 8)
        Me.ListBoxempguvGCnt.Name = "ListBoxempguvGCnt"
        Me.ListBoxempguvGCnt.Size = New System.Drawing.Size(200, 82)
        Me.ListBoxempguvGCnt.TabIndex = 58
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(225, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 59
        Me.Label41.Text = "Delegación"
        '
        'ComboBoxDelSel
        '
        Me.ComboBoxDelSel.FormattingEnabled = True
        Me.ComboBoxDelSel.Location = New System.Drawing.Point(225, 30)
        Me.ComboBoxDelSel.Name = "ComboBoxDelSel"
        Me.ComboBoxDelSel.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxDelSel.TabIndex = 60
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel12)
        Me.TabPage3.Controls.Add(Me.Panel10)
        Me.TabPage3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(532, 602)
        Me.TabPage3.TabIndex = 61
        Me.TabPage3.Text = "Uniformes"
        Me.TabPage3.UseVisualStyleBackColor = False
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.ListBoxIFLIST)
        Me.Panel12.Controls.Add(Me.Label33)
        Me.Panel12.Controls.Add(Me.TextBoxUFTTI)
        Me.Panel12.Controls.Add(Me.Label34)
        Me.Panel12.Controls.Add(Me.TextBoxUFNOMB)
        Me.Panel12.Controls.Add(Me.Label36)
        Me.Panel12.Controls.Add(Me.ComboBoxgtprenda)
        Me.Panel12.Controls.Add(Me.Label37)
        Me.Panel12.Controls.Add(Me.ComboBoxufsexo)
        Me.Panel12.Controls.Add(Me.Label38)
        Me.Panel12.Controls.Add(Me.ComboBoxuftalla)
        Me.Panel12.Controls.Add(Me.Label39)
        Me.Panel12.Controls.Add(Me.TextBoxufcant)
        Me.Panel12.Controls.Add(Me.Label40)
        Me.Panel12.Controls.Add(Me.TextBoxufobserva)
        Me.Panel12.Controls.Add(Me.CheckBoxsincosteuf)
        Me.Panel12.Controls.Add(Me.CheckBoxnuevoAG)
        Me.Panel12.Controls.Add(Me.CheckBoxSegManoAG)
        Me.Panel12.Controls.Add(Me.CheckBoxcurso)
        Me.Panel12.Controls.Add(Me.CheckBoxfp)
        Me.Panel12.Controls.Add(Me.Label35)
        Me.Panel12.Controls.Add(Me.PictureBoxufsolicita)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(0, 100)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(532, 502)
        Me.Panel12.TabIndex = 62
        '
        'ListBoxIFLIST
        '
        Me.ListBoxIFLIST.FormattingEnabled = True
        Me.ListBoxIFLIST.Visible = False
        Me.ListBoxIFLIST.Location = New System.Drawing.Point(100, 52)
        Me.ListBoxIFLIST.Name = "ListBoxIFLIST"
        Me.ListBoxIFLIST.Size = New System.Drawing.Size(260, 95)
        Me.ListBoxIFLIST.TabIndex = 63
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label33.Location = New System.Drawing.Point(8, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 64
        Me.Label33.Text = "Nº trab."
        '
        'TextBoxUFTTI
        '
        Me.TextBoxUFTTI.Location = New System.Drawing.Point(8, 30)
        Me.TextBoxUFTTI.Name = "TextBoxUFTTI"
        Me.TextBoxUFTTI.Size = New System.Drawing.Size(85, 20)
        Me.TextBoxUFTTI.TabIndex = 65
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label34.Location = New System.Drawing.Point(100, 10)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 66
        Me.Label34.Text = "Nombre"
        '
        'TextBoxUFNOMB
        '
        Me.TextBoxUFNOMB.Location = New System.Drawing.Point(100, 30)
        Me.TextBoxUFNOMB.Name = "TextBoxUFNOMB"
        Me.TextBoxUFNOMB.Size = New System.Drawing.Size(260, 20)
        Me.TextBoxUFNOMB.TabIndex = 67
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label36.Location = New System.Drawing.Point(8, 73)
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 68
        Me.Label36.Text = "Prenda"
        '
        'ComboBoxgtprenda
        '
        Me.ComboBoxgtprenda.FormattingEnabled = True
        Me.ComboBoxgtprenda.Location = New System.Drawing.Point(120, 70)
        Me.ComboBoxgtprenda.Name = "ComboBoxgtprenda"
        Me.ComboBoxgtprenda.Size = New System.Drawing.Size(250, 21)
        Me.ComboBoxgtprenda.TabIndex = 69
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label37.Location = New System.Drawing.Point(8, 103)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 70
        Me.Label37.Text = "Sexo"
        '
        'ComboBoxufsexo
        '
        Me.ComboBoxufsexo.FormattingEnabled = True
        Me.ComboBoxufsexo.Items.AddRange(New Object() {"FEMENINO", "MASCULINO"})
        Me.ComboBoxufsexo.Location = New System.Drawing.Point(120, 100)
        Me.ComboBoxufsexo.Name = "ComboBoxufsexo"
        Me.ComboBoxufsexo.Size = New System.Drawing.Size(150, 21)
        Me.ComboBoxufsexo.TabIndex = 71
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label38.Location = New System.Drawing.Point(8, 133)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 72
        Me.Label38.Text = "Talla"
        '
        'ComboBoxuftalla
        '
        Me.ComboBoxuftalla.FormattingEnabled = True
        Me.ComboBoxuftalla.Location = New System.Drawing.Point(120, 130)
        Me.ComboBoxuftalla.Name = "ComboBoxuftalla"
        Me.ComboBoxuftalla.Size = New System.Drawing.Size(150, 21)
        Me.ComboBoxuftalla.TabIndex = 73
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label39.Location = New System.Drawing.Point(8, 163)
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 74
        Me.Label39.Text = "Cantidad"
        '
        'TextBoxufcant
        '
        Me.TextBoxufcant.Location = New System.Drawing.Point(120, 160)
        Me.TextBoxufcant.Name = "TextBoxufcant"
        Me.TextBoxufcant.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxufcant.TabIndex = 75
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label40.Location = New System.Drawing.Point(8, 193)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 76
        Me.Label40.Text = "Observaciones"
        '
        'TextBoxufobserva
        '
        Me.TextBoxufobserva.Multiline = True
        Me.TextBoxufobserva.Location = New System.Drawing.Point(8, 213)
        Me.TextBoxufobserva.Name = "TextBoxufobserva"
        Me.TextBoxufobserva.Size = New System.Drawing.Size(515, 60)
        Me.TextBoxufobserva.TabIndex = 77
        '
        'CheckBoxsincosteuf
        '
        Me.CheckBoxsincosteuf.AutoSize = True
        Me.CheckBoxsincosteuf.Location = New System.Drawing.Point(8, 285)
        Me.CheckBoxsincosteuf.Name = "CheckBoxsincosteuf"
        Me.CheckBoxsincosteuf.TabIndex = 78
        Me.CheckBoxsincosteuf.Text = "Sin coste"
        '
        'CheckBoxnuevoAG
        '
        Me.CheckBoxnuevoAG.AutoSize = True
        Me.CheckBoxnuevoAG.Checked = True
        Me.CheckBoxnuevoAG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxnuevoAG.Location = New System.Drawing.Point(100, 285)
        Me.CheckBoxnuevoAG.Name = "CheckBoxnuevoAG"
        Me.CheckBoxnuevoAG.TabIndex = 79
        Me.CheckBoxnuevoAG.Text = "Nuevo"
        '
        'CheckBoxSegManoAG
        '
        Me.CheckBoxSegManoAG.AutoSize = True
        Me.CheckBoxSegManoAG.Location = New System.Drawing.Point(180, 285)
        Me.CheckBoxSegManoAG.Name = "CheckBoxSegManoAG"
        Me.CheckBoxSegManoAG.TabIndex = 80
        Me.CheckBoxSegManoAG.Text = "Segunda mano"
        '
        'CheckBoxcurso
        '
        Me.CheckBoxcurso.AutoSize = True
        Me.CheckBoxcurso.Location = New System.Drawing.Point(300, 285)
        Me.CheckBoxcurso.Name = "CheckBoxcurso"
        Me.CheckBoxcurso.TabIndex = 81
        Me.CheckBoxcurso.Text = "Para curso"
        '
        'CheckBoxfp
        '
        Me.CheckBoxfp.AutoSize = True
        Me.CheckBoxfp.Location = New System.Drawing.Point(400, 285)
        Me.CheckBoxfp.Name = "CheckBoxfp"
        Me.CheckBoxfp.TabIndex = 82
        Me.CheckBoxfp.Text = "FP"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label35.Location = New System.Drawing.Point(380, 340)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 83
        Me.Label35.Text = "Solicitar"
        '
        'PictureBoxufsolicita
        '
        Me.PictureBoxufsolicita.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxufsolicita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxufsolicita.BackgroundImage = My.Resources.Resources.GUARDAR1
        Me.PictureBoxufsolicita.Location = New System.Drawing.Point(455, 320)
        Me.PictureBoxufsolicita.Name = "PictureBoxufsolicita"
        Me.PictureBoxufsolicita.Size = New System.Drawing.Size(64, 64)
        Me.PictureBoxufsolicita.TabIndex = 84
        Me.PictureBoxufsolicita.TabStop = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.ListBox1)
        Me.Panel10.Controls.Add(Me.Label42)
        Me.Panel10.Controls.Add(Me.ComboBoxdelunf)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(532, 100)
        Me.Panel10.TabIndex = 85
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(200, 82)
        Me.ListBox1.TabIndex = 86
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(225, 8)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 87
        Me.Label42.Text = "Delegación"
        '
        'ComboBoxdelunf
        '
        Me.ComboBoxdelunf.FormattingEnabled = True
        Me.ComboBoxdelunf.Location = New System.Drawing.Point(225, 30)
        Me.ComboBoxdelunf.Name = "ComboBoxdelunf"
        Me.ComboBoxdelunf.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxdelunf.TabIndex = 88
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label24)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.TextBoxusu)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.TextBoxorg)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.TextBoxact)
        Me.Panel8.Controls.Add(Me.Label20)
        Me.Panel8.Controls.Add(Me.TextBoxtti)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.TextBoxtra)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.TextBoxemp)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Controls.Add(Me.TextBoxtip)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Controls.Add(Me.TextBoxdet)
        Me.Panel8.Controls.Add(Me.Label11)
        Me.Panel8.Controls.Add(Me.TextBoxrec)
        Me.Panel8.Controls.Add(Me.Buttonlimp)
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 90)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1380, 50)
        Me.Panel8.TabIndex = 89
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label24.Location = New System.Drawing.Point(10, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 90
        Me.Label24.Text = "Filtrar:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(75, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 91
        Me.Label15.Text = "Usuario"
        '
        'TextBoxusu
        '
        Me.TextBoxusu.Location = New System.Drawing.Point(75, 22)
        Me.TextBoxusu.Name = "TextBoxusu"
        Me.TextBoxusu.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxusu.TabIndex = 92
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label18.Location = New System.Drawing.Point(190, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 93
        Me.Label18.Text = "Origen"
        '
        'TextBoxorg
        '
        Me.TextBoxorg.Location = New System.Drawing.Point(190, 22)
        Me.TextBoxorg.Name = "TextBoxorg"
        Me.TextBoxorg.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxorg.TabIndex = 94
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label19.Location = New System.Drawing.Point(305, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 95
        Me.Label19.Text = "Dpto actual"
        '
        'TextBoxact
        '
        Me.TextBoxact.Location = New System.Drawing.Point(305, 22)
        Me.TextBoxact.Name = "TextBoxact"
        Me.TextBoxact.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxact.TabIndex = 96
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(420, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "SYDANIA"
        '
        'TextBoxtti
        '
        Me.TextBoxtti.Location = New System.Drawing.Point(420, 22)
        Me.TextBoxtti.Name = "TextBoxtti"
        Me.TextBoxtti.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxtti.TabIndex = 98
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label22.Location = New System.Drawing.Point(495, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 99
        Me.Label22.Text = "Trabajador"
        '
        'TextBoxtra
        '
        Me.TextBoxtra.Location = New System.Drawing.Point(495, 22)
        Me.TextBoxtra.Name = "TextBoxtra"
        Me.TextBoxtra.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxtra.TabIndex = 100
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(620, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Emp"
        '
        'TextBoxemp
        '
        Me.TextBoxemp.Location = New System.Drawing.Point(620, 22)
        Me.TextBoxemp.Name = "TextBoxemp"
        Me.TextBoxemp.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxemp.TabIndex = 102
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(675, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 103
        Me.Label9.Text = "Asunto"
        '
        'TextBoxtip
        '
        Me.TextBoxtip.Location = New System.Drawing.Point(675, 22)
        Me.TextBoxtip.Name = "TextBoxtip"
        Me.TextBoxtip.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxtip.TabIndex = 104
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label10.Location = New System.Drawing.Point(790, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 105
        Me.Label10.Text = "Detalle"
        '
        'TextBoxdet
        '
        Me.TextBoxdet.Location = New System.Drawing.Point(790, 22)
        Me.TextBoxdet.Name = "TextBoxdet"
        Me.TextBoxdet.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxdet.TabIndex = 106
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(925, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "Recibido"
        '
        'TextBoxrec
        '
        Me.TextBoxrec.Location = New System.Drawing.Point(925, 22)
        Me.TextBoxrec.Name = "TextBoxrec"
        Me.TextBoxrec.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxrec.TabIndex = 108
        '
        'Buttonlimp
        '
        Me.Buttonlimp.UseVisualStyleBackColor = True
        Me.Buttonlimp.Location = New System.Drawing.Point(1045, 18)
        Me.Buttonlimp.Name = "Buttonlimp"
        Me.Buttonlimp.Size = New System.Drawing.Size(90, 26)
        Me.Buttonlimp.TabIndex = 109
        Me.Buttonlimp.Text = "Limpiar"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(1145, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 110
        Me.Label12.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.LabelAGDpto)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.DateTimePicker1AG2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.DateTimePicker2AG2)
        Me.Panel1.Controls.Add(Me.CheckBoxIGFechas)
        Me.Panel1.Controls.Add(Me.CheckBoxNU)
        Me.Panel1.Controls.Add(Me.CheckBoxPE)
        Me.Panel1.Controls.Add(Me.CheckBoxCR)
        Me.Panel1.Controls.Add(Me.CheckBoxtodos)
        Me.Panel1.Controls.Add(Me.CheckBoxescaladas)
        Me.Panel1.Controls.Add(Me.CheckBoxant)
        Me.Panel1.Controls.Add(Me.Buttonagact)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.labelagcant)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.PictureBoxaanticipo)
        Me.Panel1.Controls.Add(Me.Buttoncita)
        Me.Panel1.Controls.Add(Me.ButtonNuevGes)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Buttonreenvio)
        Me.Panel1.Controls.Add(Me.DateTimePicker1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1380, 90)
        Me.Panel1.TabIndex = 111
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(10, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "Departamento:"
        '
        'LabelAGDpto
        '
        Me.LabelAGDpto.AutoSize = True
        Me.LabelAGDpto.BackColor = System.Drawing.Color.Transparent
        Me.LabelAGDpto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAGDpto.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelAGDpto.Location = New System.Drawing.Point(125, 8)
        Me.LabelAGDpto.Name = "LabelAGDpto"
        Me.LabelAGDpto.TabIndex = 113
        Me.LabelAGDpto.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(10, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Desde"
        '
        'DateTimePicker1AG2
        '
        Me.DateTimePicker1AG2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1AG2.Location = New System.Drawing.Point(62, 38)
        Me.DateTimePicker1AG2.Name = "DateTimePicker1AG2"
        Me.DateTimePicker1AG2.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker1AG2.TabIndex = 115
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(165, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 116
        Me.Label7.Text = "Hasta"
        '
        'DateTimePicker2AG2
        '
        Me.DateTimePicker2AG2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2AG2.Location = New System.Drawing.Point(215, 38)
        Me.DateTimePicker2AG2.Name = "DateTimePicker2AG2"
        Me.DateTimePicker2AG2.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker2AG2.TabIndex = 117
        '
        'CheckBoxIGFechas
        '
        Me.CheckBoxIGFechas.AutoSize = True
        Me.CheckBoxIGFechas.Location = New System.Drawing.Point(320, 40)
        Me.CheckBoxIGFechas.Name = "CheckBoxIGFechas"
        Me.CheckBoxIGFechas.TabIndex = 118
        Me.CheckBoxIGFechas.Text = "Ignorar fechas"
        '
        'CheckBoxNU
        '
        Me.CheckBoxNU.AutoSize = True
        Me.CheckBoxNU.Checked = True
        Me.CheckBoxNU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxNU.Location = New System.Drawing.Point(440, 10)
        Me.CheckBoxNU.Name = "CheckBoxNU"
        Me.CheckBoxNU.TabIndex = 119
        Me.CheckBoxNU.Text = "Nuevas"
        '
        'CheckBoxPE
        '
        Me.CheckBoxPE.AutoSize = True
        Me.CheckBoxPE.Checked = True
        Me.CheckBoxPE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPE.Location = New System.Drawing.Point(440, 36)
        Me.CheckBoxPE.Name = "CheckBoxPE"
        Me.CheckBoxPE.TabIndex = 120
        Me.CheckBoxPE.Text = "En proceso"
        '
        'CheckBoxCR
        '
        Me.CheckBoxCR.AutoSize = True
        Me.CheckBoxCR.Location = New System.Drawing.Point(440, 62)
        Me.CheckBoxCR.Name = "CheckBoxCR"
        Me.CheckBoxCR.TabIndex = 121
        Me.CheckBoxCR.Text = "Cerradas"
        '
        'CheckBoxtodos
        '
        Me.CheckBoxtodos.AutoSize = True
        Me.CheckBoxtodos.Location = New System.Drawing.Point(560, 10)
        Me.CheckBoxtodos.Name = "CheckBoxtodos"
        Me.CheckBoxtodos.TabIndex = 122
        Me.CheckBoxtodos.Text = "Ver todas"
        '
        'CheckBoxescaladas
        '
        Me.CheckBoxescaladas.AutoSize = True
        Me.CheckBoxescaladas.Location = New System.Drawing.Point(560, 36)
        Me.CheckBoxescaladas.Name = "CheckBoxescaladas"
        Me.CheckBoxescaladas.TabIndex = 123
        Me.CheckBoxescaladas.Text = "Escaladas"
        '
        'CheckBoxant
        '
        Me.CheckBoxant.AutoSize = True
        Me.CheckBoxant.Location = New System.Drawing.Point(560, 62)
        Me.CheckBoxant.Name = "CheckBoxant"
        Me.CheckBoxant.TabIndex = 124
        Me.CheckBoxant.Text = "Sin anticipos"
        '
        'Buttonagact
        '
        Me.Buttonagact.UseVisualStyleBackColor = True
        Me.Buttonagact.Location = New System.Drawing.Point(680, 30)
        Me.Buttonagact.Name = "Buttonagact"
        Me.Buttonagact.Size = New System.Drawing.Size(100, 30)
        Me.Buttonagact.TabIndex = 125
        Me.Buttonagact.Text = "Actualizar"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(790, 38)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 126
        Me.Label29.Text = "Tareas:"
        '
        'labelagcant
        '
        Me.labelagcant.AutoSize = True
        Me.labelagcant.BackColor = System.Drawing.Color.Transparent
        Me.labelagcant.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelagcant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.labelagcant.Location = New System.Drawing.Point(855, 38)
        Me.labelagcant.Name = "labelagcant"
        Me.labelagcant.TabIndex = 127
        Me.labelagcant.Text = "0"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label31.Location = New System.Drawing.Point(910, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 128
        Me.Label31.Text = "Anticipos a Net4"
        '
        'PictureBoxaanticipo
        '
        Me.PictureBoxaanticipo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxaanticipo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxaanticipo.BackgroundImage = My.Resources.Resources.BTNLARGOaanti
        Me.PictureBoxaanticipo.Location = New System.Drawing.Point(910, 30)
        Me.PictureBoxaanticipo.Name = "PictureBoxaanticipo"
        Me.PictureBoxaanticipo.Size = New System.Drawing.Size(130, 40)
        Me.PictureBoxaanticipo.TabIndex = 129
        Me.PictureBoxaanticipo.TabStop = False
        '
        'Buttoncita
        '
        Me.Buttoncita.UseVisualStyleBackColor = True
        Me.Buttoncita.Location = New System.Drawing.Point(1055, 10)
        Me.Buttoncita.Name = "Buttoncita"
        Me.Buttoncita.Size = New System.Drawing.Size(120, 30)
        Me.Buttoncita.TabIndex = 130
        Me.Buttoncita.Text = "Citas"
        '
        'ButtonNuevGes
        '
        Me.ButtonNuevGes.UseVisualStyleBackColor = True
        Me.ButtonNuevGes.Location = New System.Drawing.Point(1055, 48)
        Me.ButtonNuevGes.Name = "ButtonNuevGes"
        Me.ButtonNuevGes.Size = New System.Drawing.Size(120, 30)
        Me.ButtonNuevGes.TabIndex = 131
        Me.ButtonNuevGes.Text = "Nueva incidencia"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label32.Location = New System.Drawing.Point(1190, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 132
        Me.Label32.Text = "Aviso al departamento"
        '
        'Buttonreenvio
        '
        Me.Buttonreenvio.UseVisualStyleBackColor = True
        Me.Buttonreenvio.Location = New System.Drawing.Point(1190, 30)
        Me.Buttonreenvio.Name = "Buttonreenvio"
        Me.Buttonreenvio.Size = New System.Drawing.Size(120, 30)
        Me.Buttonreenvio.TabIndex = 133
        Me.Buttonreenvio.Text = "Reenviar aviso"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Visible = False
        Me.DateTimePicker1.Location = New System.Drawing.Point(1190, 64)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker1.TabIndex = 134
        '
        'Timer1
        '
        Me.Timer1.Interval = 600000
        '
        'AgendaV2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1380, 780)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "AgendaV2"
        Me.Text = "Agenda"
        CType(Me.DataGridViewAG2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxaanticipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewAG2D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxIMG2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNTRZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxagbnp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxufsolicita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControlag.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Private dtag As New System.Data.DataTable
    Private dtLimpia As New System.Data.DataTable
    Private dialogo As New OpenFileDialog
    Dim Botimg As New DataGridViewImageColumn
    Dim Botimg2 As New DataGridViewImageColumn
    Dim Bottar As New DataGridViewImageColumn
    Dim contaCOM2 = 0
    Dim contaCOM2d = 0
    Private vertodosag = ""

    Private dt52cxagc As New DataTable
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Private posi1 As Integer = 0
    Dim ENVIADOS = 0
    Dim IDPRENDAX2 = 0
    Dim IDTALLAX2 = 0
    Dim IDMARCAX2 = 0
    Dim IDSEXOX2 = 0
    Dim primercentroAG = 1
    Private IDMarcaAG = 1

End Class
