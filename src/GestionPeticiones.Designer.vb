Partial Class GestionPeticiones
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestionPeticiones))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4VP = New System.Windows.Forms.TabPage()
        Me.DataGridView1NPI = New System.Windows.Forms.DataGridView()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.PictureBox1NPI = New System.Windows.Forms.PictureBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox11 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox12 = New System.Windows.Forms.MaskedTextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox13 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox14 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox15 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox16 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox17 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox18 = New System.Windows.Forms.MaskedTextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.ListBox3NPI = New System.Windows.Forms.ListBox()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.ListBox4NPI = New System.Windows.Forms.ListBox()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.ListBox5NPI = New System.Windows.Forms.ListBox()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.ListBox1NPI = New System.Windows.Forms.ListBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboBox5NPI = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TextBox15NPI = New System.Windows.Forms.TextBox()
        Me.TextBox3NPI = New System.Windows.Forms.TextBox()
        Me.ListBox6NPI = New System.Windows.Forms.ListBox()
        Me.ListBox2NPI = New System.Windows.Forms.ListBox()
        Me.CheckBox4NPI = New System.Windows.Forms.CheckBox()
        Me.CheckBox3NPI = New System.Windows.Forms.CheckBox()
        Me.ComboBox6NPI = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBox7NPI = New System.Windows.Forms.TextBox()
        Me.TextBox13NPI = New System.Windows.Forms.TextBox()
        Me.TextBox14NPI = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TextBox12NPI = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox6NPI = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TextBox5NPI = New System.Windows.Forms.TextBox()
        Me.TextBox4NPI = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.ComboBox4NPI = New System.Windows.Forms.ComboBox()
        Me.TextBox1NPI = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.CheckBox2NPI = New System.Windows.Forms.CheckBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TextBox2NPI = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2NPI = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1NPI = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2NPI = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1NPI = New System.Windows.Forms.DateTimePicker()
        Me.CantidadNPI = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TextBox10NPI = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.TextBox9NPI = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TextBoxproyNPI = New System.Windows.Forms.TextBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.ComboBox3NPI = New System.Windows.Forms.ComboBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.ComboBox2NPI = New System.Windows.Forms.ComboBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TextBox11NPI = New System.Windows.Forms.TextBox()
        Me.TextBox8NPI = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.ComboBox1NPI = New System.Windows.Forms.ComboBox()
        Me.TextBox16NPI = New System.Windows.Forms.TextBox()
        Me.TabPage3VP = New System.Windows.Forms.TabPage()
        Me.DataGridViewPetCli = New System.Windows.Forms.DataGridView()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.PictureBox2RNPE = New System.Windows.Forms.PictureBox()
        Me.MaskedTextBox10 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox9 = New System.Windows.Forms.MaskedTextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox8 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox7 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox6 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox5 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox4 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox3 = New System.Windows.Forms.MaskedTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.ListBox3RNPE = New System.Windows.Forms.ListBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.ListBox4RNPE = New System.Windows.Forms.ListBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.ListBox5RNPE = New System.Windows.Forms.ListBox()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.ListBox1RNPE = New System.Windows.Forms.ListBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox5RNPE = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox15RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox3RNPE = New System.Windows.Forms.TextBox()
        Me.ListBox6RNPE = New System.Windows.Forms.ListBox()
        Me.ListBox2RNPE = New System.Windows.Forms.ListBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ComboBox6RNPE = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox7RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox13RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox14RNPE = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox12RNPE = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox6RNPE = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBox5RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox4RNPE = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.ComboBox4RNPE = New System.Windows.Forms.ComboBox()
        Me.TextBox1RNPE = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.CheckBox2RNPE = New System.Windows.Forms.CheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TextBox2RNPE = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2RNPE = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPE = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2RNPE = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1RNPE = New System.Windows.Forms.DateTimePicker()
        Me.CantidadRNPE = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox10RNPE = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextBox9RNPE = New System.Windows.Forms.TextBox()
        Me.Labelproy = New System.Windows.Forms.Label()
        Me.TextBoxproyRNPE = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ComboBox3RNPE = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.ComboBox2RNPE = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBox11RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox8RNPE = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox1RNPE = New System.Windows.Forms.ComboBox()
        Me.TextBox16RNPE = New System.Windows.Forms.TextBox()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6RNPE = New System.Windows.Forms.PictureBox()
        Me.PictureBox4RNPE = New System.Windows.Forms.PictureBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.TabPage2VP = New System.Windows.Forms.TabPage()
        Me.ListBox1VPETTSC = New System.Windows.Forms.ListBox()
        Me.ListBox3VPETTSC = New System.Windows.Forms.ListBox()
        Me.DataGridView1VPETTSC = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button1PRESC = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button1VPETTSC = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ComboBox3VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label11VPETTSC = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13VPETTSC = New System.Windows.Forms.Label()
        Me.Label15VPETTSC = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox8VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETTSC = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox1VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTSC = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.TabPageVP = New System.Windows.Forms.TabPage()
        Me.ListBox1VPETT = New System.Windows.Forms.ListBox()
        Me.ListBox3VPETT = New System.Windows.Forms.ListBox()
        Me.DataGridView1VPETT = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBox2VPETT2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1VPETT2 = New System.Windows.Forms.CheckBox()
        Me.Button2VPETT = New System.Windows.Forms.Button()
        Me.CheckBox6VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox4VPETT = New System.Windows.Forms.CheckBox()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBox1VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox3VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox2VPETT = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11VPETT = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13VPETT = New System.Windows.Forms.Label()
        Me.Label15VPETT = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETT = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETT = New System.Windows.Forms.ComboBox()
        Me.ComboBox6VPETT = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox8VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETT = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox1VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETT = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPETT = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETT = New System.Windows.Forms.DateTimePicker()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4VP.SuspendLayout()
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel24.SuspendLayout()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel32.SuspendLayout()
        Me.TabPage3VP.SuspendLayout()
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel19.SuspendLayout()
        CType(Me.PictureBox2RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel21.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2VP.SuspendLayout()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageVP.SuspendLayout()
        CType(Me.DataGridView1VPETT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage3VP)
        Me.TabControl1.Controls.Add(Me.TabPage4VP)
        Me.TabControl1.Controls.Add(Me.TabPage2VP)
        Me.TabControl1.Controls.Add(Me.TabPageVP)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1295, 611)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4VP
        '
        Me.TabPage4VP.Controls.Add(Me.DataGridView1NPI)
        Me.TabPage4VP.Controls.Add(Me.Panel24)
        Me.TabPage4VP.Controls.Add(Me.Panel29)
        Me.TabPage4VP.Controls.Add(Me.Panel30)
        Me.TabPage4VP.Controls.Add(Me.Panel32)
        Me.TabPage4VP.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4VP.Name = "TabPage4VP"
        Me.TabPage4VP.Size = New System.Drawing.Size(1287, 582)
        Me.TabPage4VP.TabIndex = 3
        Me.TabPage4VP.Text = "Nueva petición"
        Me.TabPage4VP.UseVisualStyleBackColor = True
        '
        'DataGridView1NPI
        '
        Me.DataGridView1NPI.AllowUserToAddRows = False
        Me.DataGridView1NPI.AllowUserToDeleteRows = False
        Me.DataGridView1NPI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1NPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1NPI.EnableHeadersVisualStyles = False
        Me.DataGridView1NPI.Location = New System.Drawing.Point(13, 240)
        Me.DataGridView1NPI.Name = "DataGridView1NPI"
        Me.DataGridView1NPI.ReadOnly = True
        Me.DataGridView1NPI.RowHeadersWidth = 5
        Me.DataGridView1NPI.Size = New System.Drawing.Size(1261, 307)
        Me.DataGridView1NPI.TabIndex = 138
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel24.Controls.Add(Me.PictureBox1NPI)
        Me.Panel24.Controls.Add(Me.Label66)
        Me.Panel24.Controls.Add(Me.PictureBox2NPI)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel24.Location = New System.Drawing.Point(13, 547)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(1261, 35)
        Me.Panel24.TabIndex = 136
        '
        'PictureBox1NPI
        '
        Me.PictureBox1NPI.BackgroundImage = My.Resources.Resources.BTNCOPIAR
        Me.PictureBox1NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1NPI.Location = New System.Drawing.Point(1061, 0)
        Me.PictureBox1NPI.Name = "PictureBox1NPI"
        Me.PictureBox1NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox1NPI.TabIndex = 172
        Me.PictureBox1NPI.TabStop = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label66.Location = New System.Drawing.Point(3, 3)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(187, 29)
        Me.Label66.TabIndex = 120
        Me.Label66.Text = "Nueva petición"
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2NPI.Location = New System.Drawing.Point(1161, 0)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2NPI.TabIndex = 171
        Me.PictureBox2NPI.TabStop = False
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel29.Location = New System.Drawing.Point(1274, 240)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(13, 342)
        Me.Panel29.TabIndex = 135
        '
        'Panel30
        '
        Me.Panel30.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel30.Location = New System.Drawing.Point(0, 240)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(13, 342)
        Me.Panel30.TabIndex = 134
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel32.Controls.Add(Me.Label67)
        Me.Panel32.Controls.Add(Me.TextBox1)
        Me.Panel32.Controls.Add(Me.MaskedTextBox11)
        Me.Panel32.Controls.Add(Me.MaskedTextBox12)
        Me.Panel32.Controls.Add(Me.Label68)
        Me.Panel32.Controls.Add(Me.TextBox2)
        Me.Panel32.Controls.Add(Me.MaskedTextBox13)
        Me.Panel32.Controls.Add(Me.MaskedTextBox14)
        Me.Panel32.Controls.Add(Me.TextBox3)
        Me.Panel32.Controls.Add(Me.MaskedTextBox15)
        Me.Panel32.Controls.Add(Me.MaskedTextBox16)
        Me.Panel32.Controls.Add(Me.TextBox4)
        Me.Panel32.Controls.Add(Me.MaskedTextBox17)
        Me.Panel32.Controls.Add(Me.MaskedTextBox18)
        Me.Panel32.Controls.Add(Me.Label71)
        Me.Panel32.Controls.Add(Me.TextBox5)
        Me.Panel32.Controls.Add(Me.CheckBox6)
        Me.Panel32.Controls.Add(Me.Label69)
        Me.Panel32.Controls.Add(Me.Label70)
        Me.Panel32.Controls.Add(Me.Panel25)
        Me.Panel32.Controls.Add(Me.Panel26)
        Me.Panel32.Controls.Add(Me.ListBox3NPI)
        Me.Panel32.Controls.Add(Me.Panel27)
        Me.Panel32.Controls.Add(Me.ListBox4NPI)
        Me.Panel32.Controls.Add(Me.Panel28)
        Me.Panel32.Controls.Add(Me.ListBox5NPI)
        Me.Panel32.Controls.Add(Me.Panel31)
        Me.Panel32.Controls.Add(Me.ListBox1NPI)
        Me.Panel32.Controls.Add(Me.Label72)
        Me.Panel32.Controls.Add(Me.ComboBox5NPI)
        Me.Panel32.Controls.Add(Me.Label73)
        Me.Panel32.Controls.Add(Me.TextBox15NPI)
        Me.Panel32.Controls.Add(Me.TextBox3NPI)
        Me.Panel32.Controls.Add(Me.ListBox6NPI)
        Me.Panel32.Controls.Add(Me.ListBox2NPI)
        Me.Panel32.Controls.Add(Me.CheckBox4NPI)
        Me.Panel32.Controls.Add(Me.CheckBox3NPI)
        Me.Panel32.Controls.Add(Me.ComboBox6NPI)
        Me.Panel32.Controls.Add(Me.Label74)
        Me.Panel32.Controls.Add(Me.Label75)
        Me.Panel32.Controls.Add(Me.Label76)
        Me.Panel32.Controls.Add(Me.Label77)
        Me.Panel32.Controls.Add(Me.Label78)
        Me.Panel32.Controls.Add(Me.TextBox7NPI)
        Me.Panel32.Controls.Add(Me.TextBox13NPI)
        Me.Panel32.Controls.Add(Me.TextBox14NPI)
        Me.Panel32.Controls.Add(Me.Label79)
        Me.Panel32.Controls.Add(Me.TextBox12NPI)
        Me.Panel32.Controls.Add(Me.Label80)
        Me.Panel32.Controls.Add(Me.TextBox6NPI)
        Me.Panel32.Controls.Add(Me.Label81)
        Me.Panel32.Controls.Add(Me.Label82)
        Me.Panel32.Controls.Add(Me.TextBox5NPI)
        Me.Panel32.Controls.Add(Me.TextBox4NPI)
        Me.Panel32.Controls.Add(Me.Label83)
        Me.Panel32.Controls.Add(Me.Label84)
        Me.Panel32.Controls.Add(Me.ComboBox4NPI)
        Me.Panel32.Controls.Add(Me.TextBox1NPI)
        Me.Panel32.Controls.Add(Me.Label85)
        Me.Panel32.Controls.Add(Me.Label86)
        Me.Panel32.Controls.Add(Me.Label87)
        Me.Panel32.Controls.Add(Me.CheckBox2NPI)
        Me.Panel32.Controls.Add(Me.Label88)
        Me.Panel32.Controls.Add(Me.Label89)
        Me.Panel32.Controls.Add(Me.Label90)
        Me.Panel32.Controls.Add(Me.TextBox2NPI)
        Me.Panel32.Controls.Add(Me.MaskedTextBox2NPI)
        Me.Panel32.Controls.Add(Me.MaskedTextBox1NPI)
        Me.Panel32.Controls.Add(Me.DateTimePicker2NPI)
        Me.Panel32.Controls.Add(Me.DateTimePicker1NPI)
        Me.Panel32.Controls.Add(Me.CantidadNPI)
        Me.Panel32.Controls.Add(Me.Label91)
        Me.Panel32.Controls.Add(Me.TextBox10NPI)
        Me.Panel32.Controls.Add(Me.Label92)
        Me.Panel32.Controls.Add(Me.TextBox9NPI)
        Me.Panel32.Controls.Add(Me.Label93)
        Me.Panel32.Controls.Add(Me.TextBoxproyNPI)
        Me.Panel32.Controls.Add(Me.CheckBox7)
        Me.Panel32.Controls.Add(Me.Label94)
        Me.Panel32.Controls.Add(Me.ComboBox3NPI)
        Me.Panel32.Controls.Add(Me.Label95)
        Me.Panel32.Controls.Add(Me.ComboBox2NPI)
        Me.Panel32.Controls.Add(Me.Label96)
        Me.Panel32.Controls.Add(Me.Label97)
        Me.Panel32.Controls.Add(Me.TextBox11NPI)
        Me.Panel32.Controls.Add(Me.TextBox8NPI)
        Me.Panel32.Controls.Add(Me.Label98)
        Me.Panel32.Controls.Add(Me.ComboBox1NPI)
        Me.Panel32.Controls.Add(Me.TextBox16NPI)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel32.ForeColor = System.Drawing.Color.Black
        Me.Panel32.Location = New System.Drawing.Point(0, 0)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(1287, 240)
        Me.Panel32.TabIndex = 133
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label67.Location = New System.Drawing.Point(11, 212)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(279, 24)
        Me.Label67.TabIndex = 120
        Me.Label67.Text = "Ultimas peticiones realizadas"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Green
        Me.TextBox1.Location = New System.Drawing.Point(932, 164)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(27, 20)
        Me.TextBox1.TabIndex = 227
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'MaskedTextBox11
        '
        Me.MaskedTextBox11.Location = New System.Drawing.Point(872, 164)
        Me.MaskedTextBox11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox11.Mask = "00:00"
        Me.MaskedTextBox11.Name = "MaskedTextBox11"
        Me.MaskedTextBox11.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox11.TabIndex = 229
        Me.MaskedTextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox11.ValidatingType = GetType(Date)
        Me.MaskedTextBox11.Visible = False
        '
        'MaskedTextBox12
        '
        Me.MaskedTextBox12.Location = New System.Drawing.Point(812, 164)
        Me.MaskedTextBox12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox12.Mask = "00:00"
        Me.MaskedTextBox12.Name = "MaskedTextBox12"
        Me.MaskedTextBox12.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox12.TabIndex = 228
        Me.MaskedTextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox12.ValidatingType = GetType(Date)
        Me.MaskedTextBox12.Visible = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(940, 191)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(13, 13)
        Me.Label68.TabIndex = 226
        Me.Label68.Text = "0"
        Me.Label68.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Green
        Me.TextBox2.Location = New System.Drawing.Point(932, 139)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2.TabIndex = 223
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2.Visible = False
        '
        'MaskedTextBox13
        '
        Me.MaskedTextBox13.Location = New System.Drawing.Point(872, 139)
        Me.MaskedTextBox13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox13.Mask = "00:00"
        Me.MaskedTextBox13.Name = "MaskedTextBox13"
        Me.MaskedTextBox13.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox13.TabIndex = 225
        Me.MaskedTextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox13.ValidatingType = GetType(Date)
        Me.MaskedTextBox13.Visible = False
        '
        'MaskedTextBox14
        '
        Me.MaskedTextBox14.Location = New System.Drawing.Point(812, 139)
        Me.MaskedTextBox14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox14.Mask = "00:00"
        Me.MaskedTextBox14.Name = "MaskedTextBox14"
        Me.MaskedTextBox14.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox14.TabIndex = 224
        Me.MaskedTextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox14.ValidatingType = GetType(Date)
        Me.MaskedTextBox14.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.ForeColor = System.Drawing.Color.Green
        Me.TextBox3.Location = New System.Drawing.Point(932, 115)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(27, 20)
        Me.TextBox3.TabIndex = 220
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox3.Visible = False
        '
        'MaskedTextBox15
        '
        Me.MaskedTextBox15.Location = New System.Drawing.Point(872, 115)
        Me.MaskedTextBox15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox15.Mask = "00:00"
        Me.MaskedTextBox15.Name = "MaskedTextBox15"
        Me.MaskedTextBox15.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox15.TabIndex = 222
        Me.MaskedTextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox15.ValidatingType = GetType(Date)
        Me.MaskedTextBox15.Visible = False
        '
        'MaskedTextBox16
        '
        Me.MaskedTextBox16.Location = New System.Drawing.Point(812, 115)
        Me.MaskedTextBox16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox16.Mask = "00:00"
        Me.MaskedTextBox16.Name = "MaskedTextBox16"
        Me.MaskedTextBox16.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox16.TabIndex = 221
        Me.MaskedTextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox16.ValidatingType = GetType(Date)
        Me.MaskedTextBox16.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.ForeColor = System.Drawing.Color.Green
        Me.TextBox4.Location = New System.Drawing.Point(932, 91)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(27, 20)
        Me.TextBox4.TabIndex = 217
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4.Visible = False
        '
        'MaskedTextBox17
        '
        Me.MaskedTextBox17.Location = New System.Drawing.Point(872, 91)
        Me.MaskedTextBox17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox17.Mask = "00:00"
        Me.MaskedTextBox17.Name = "MaskedTextBox17"
        Me.MaskedTextBox17.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox17.TabIndex = 219
        Me.MaskedTextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox17.ValidatingType = GetType(Date)
        Me.MaskedTextBox17.Visible = False
        '
        'MaskedTextBox18
        '
        Me.MaskedTextBox18.Location = New System.Drawing.Point(812, 91)
        Me.MaskedTextBox18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox18.Mask = "00:00"
        Me.MaskedTextBox18.Name = "MaskedTextBox18"
        Me.MaskedTextBox18.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox18.TabIndex = 218
        Me.MaskedTextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox18.ValidatingType = GetType(Date)
        Me.MaskedTextBox18.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Location = New System.Drawing.Point(919, 15)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(40, 13)
        Me.Label71.TabIndex = 216
        Me.Label71.Text = "Turnos"
        Me.Label71.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(920, 30)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(39, 20)
        Me.TextBox5.TabIndex = 215
        Me.TextBox5.Text = "2"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox6.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6.Location = New System.Drawing.Point(812, 33)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox6.TabIndex = 214
        Me.CheckBox6.Text = "Jornada partida"
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Location = New System.Drawing.Point(142, 89)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(26, 13)
        Me.Label69.TabIndex = 213
        Me.Label69.Text = "Cod"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(142, 53)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(26, 13)
        Me.Label70.TabIndex = 212
        Me.Label70.Text = "Cod"
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.Black
        Me.Panel25.Location = New System.Drawing.Point(972, 28)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(2, 200)
        Me.Panel25.TabIndex = 211
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Black
        Me.Panel26.Location = New System.Drawing.Point(809, 29)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(2, 200)
        Me.Panel26.TabIndex = 210
        '
        'ListBox3NPI
        '
        Me.ListBox3NPI.FormattingEnabled = True
        Me.ListBox3NPI.Location = New System.Drawing.Point(178, 50)
        Me.ListBox3NPI.Name = "ListBox3NPI"
        Me.ListBox3NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox3NPI.TabIndex = 1
        Me.ListBox3NPI.Visible = False
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.Black
        Me.Panel27.Location = New System.Drawing.Point(659, 28)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(2, 200)
        Me.Panel27.TabIndex = 209
        '
        'ListBox4NPI
        '
        Me.ListBox4NPI.FormattingEnabled = True
        Me.ListBox4NPI.Location = New System.Drawing.Point(178, 89)
        Me.ListBox4NPI.Name = "ListBox4NPI"
        Me.ListBox4NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4NPI.TabIndex = 2
        Me.ListBox4NPI.Visible = False
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.Black
        Me.Panel28.Location = New System.Drawing.Point(479, 27)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(2, 200)
        Me.Panel28.TabIndex = 208
        '
        'ListBox5NPI
        '
        Me.ListBox5NPI.FormattingEnabled = True
        Me.ListBox5NPI.Location = New System.Drawing.Point(178, 124)
        Me.ListBox5NPI.Name = "ListBox5NPI"
        Me.ListBox5NPI.Size = New System.Drawing.Size(223, 82)
        Me.ListBox5NPI.TabIndex = 3
        Me.ListBox5NPI.Visible = False
        '
        'Panel31
        '
        Me.Panel31.BackColor = System.Drawing.Color.Black
        Me.Panel31.Location = New System.Drawing.Point(126, 26)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(2, 182)
        Me.Panel31.TabIndex = 207
        '
        'ListBox1NPI
        '
        Me.ListBox1NPI.FormattingEnabled = True
        Me.ListBox1NPI.Location = New System.Drawing.Point(1027, 55)
        Me.ListBox1NPI.Name = "ListBox1NPI"
        Me.ListBox1NPI.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1NPI.TabIndex = 205
        Me.ListBox1NPI.Visible = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label72.Location = New System.Drawing.Point(131, 127)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(110, 13)
        Me.Label72.TabIndex = 204
        Me.Label72.Text = "Linea de contratación"
        '
        'ComboBox5NPI
        '
        Me.ComboBox5NPI.FormattingEnabled = True
        Me.ComboBox5NPI.Location = New System.Drawing.Point(134, 141)
        Me.ComboBox5NPI.Name = "ComboBox5NPI"
        Me.ComboBox5NPI.Size = New System.Drawing.Size(339, 21)
        Me.ComboBox5NPI.TabIndex = 5
        Me.ComboBox5NPI.Text = "Selecciona un trabajo a efectuar"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(1198, 221)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(0, 16)
        Me.Label73.TabIndex = 178
        Me.Label73.Visible = False
        '
        'TextBox15NPI
        '
        Me.TextBox15NPI.Enabled = False
        Me.TextBox15NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15NPI.Location = New System.Drawing.Point(134, 103)
        Me.TextBox15NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox15NPI.Name = "TextBox15NPI"
        Me.TextBox15NPI.Size = New System.Drawing.Size(40, 22)
        Me.TextBox15NPI.TabIndex = 176
        Me.TextBox15NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3NPI
        '
        Me.TextBox3NPI.Enabled = False
        Me.TextBox3NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3NPI.Location = New System.Drawing.Point(134, 67)
        Me.TextBox3NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3NPI.Name = "TextBox3NPI"
        Me.TextBox3NPI.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3NPI.TabIndex = 175
        Me.TextBox3NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox6NPI
        '
        Me.ListBox6NPI.FormattingEnabled = True
        Me.ListBox6NPI.Location = New System.Drawing.Point(667, 47)
        Me.ListBox6NPI.Name = "ListBox6NPI"
        Me.ListBox6NPI.Size = New System.Drawing.Size(132, 56)
        Me.ListBox6NPI.TabIndex = 155
        Me.ListBox6NPI.Visible = False
        '
        'ListBox2NPI
        '
        Me.ListBox2NPI.FormattingEnabled = True
        Me.ListBox2NPI.Location = New System.Drawing.Point(490, 47)
        Me.ListBox2NPI.Name = "ListBox2NPI"
        Me.ListBox2NPI.Size = New System.Drawing.Size(163, 56)
        Me.ListBox2NPI.TabIndex = 148
        Me.ListBox2NPI.Visible = False
        '
        'CheckBox4NPI
        '
        Me.CheckBox4NPI.AutoSize = True
        Me.CheckBox4NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox4NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4NPI.Location = New System.Drawing.Point(1103, 208)
        Me.CheckBox4NPI.Name = "CheckBox4NPI"
        Me.CheckBox4NPI.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox4NPI.TabIndex = 18
        Me.CheckBox4NPI.Text = "Cambio temporal de cliente"
        Me.CheckBox4NPI.UseVisualStyleBackColor = True
        Me.CheckBox4NPI.Visible = False
        '
        'CheckBox3NPI
        '
        Me.CheckBox3NPI.AutoSize = True
        Me.CheckBox3NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox3NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3NPI.Location = New System.Drawing.Point(980, 208)
        Me.CheckBox3NPI.Name = "CheckBox3NPI"
        Me.CheckBox3NPI.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox3NPI.TabIndex = 6
        Me.CheckBox3NPI.Text = "Sin alta en el centro"
        Me.CheckBox3NPI.UseVisualStyleBackColor = True
        Me.CheckBox3NPI.Visible = False
        '
        'ComboBox6NPI
        '
        Me.ComboBox6NPI.FormattingEnabled = True
        Me.ComboBox6NPI.Location = New System.Drawing.Point(16, 179)
        Me.ComboBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6NPI.Name = "ComboBox6NPI"
        Me.ComboBox6NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox6NPI.TabIndex = 3
        Me.ComboBox6NPI.Text = "Restauracion"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(9, 164)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(74, 13)
        Me.Label74.TabIndex = 174
        Me.Label74.Text = "Departamento"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(490, 158)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(55, 13)
        Me.Label75.TabIndex = 170
        Me.Label75.Text = "Facturar a"
        Me.Label75.Visible = False
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Location = New System.Drawing.Point(490, 119)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(56, 13)
        Me.Label76.TabIndex = 169
        Me.Label76.Text = "Dimension"
        Me.Label76.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(975, 179)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(137, 16)
        Me.Label77.TabIndex = 168
        Me.Label77.Text = "Trabajador seleccionado"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(1024, 15)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(58, 13)
        Me.Label78.TabIndex = 167
        Me.Label78.Text = "Trabajador"
        '
        'TextBox7NPI
        '
        Me.TextBox7NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7NPI.Location = New System.Drawing.Point(1027, 32)
        Me.TextBox7NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7NPI.Name = "TextBox7NPI"
        Me.TextBox7NPI.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7NPI.TabIndex = 21
        '
        'TextBox13NPI
        '
        Me.TextBox13NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13NPI.Location = New System.Drawing.Point(490, 136)
        Me.TextBox13NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox13NPI.Name = "TextBox13NPI"
        Me.TextBox13NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox13NPI.TabIndex = 10
        Me.TextBox13NPI.Visible = False
        '
        'TextBox14NPI
        '
        Me.TextBox14NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14NPI.Location = New System.Drawing.Point(490, 175)
        Me.TextBox14NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox14NPI.Name = "TextBox14NPI"
        Me.TextBox14NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox14NPI.TabIndex = 11
        Me.TextBox14NPI.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(490, 195)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(45, 13)
        Me.Label79.TabIndex = 160
        Me.Label79.Text = "Servicio"
        Me.Label79.Visible = False
        '
        'TextBox12NPI
        '
        Me.TextBox12NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12NPI.Location = New System.Drawing.Point(490, 212)
        Me.TextBox12NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox12NPI.Name = "TextBox12NPI"
        Me.TextBox12NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox12NPI.TabIndex = 12
        Me.TextBox12NPI.Visible = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(131, 165)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 13)
        Me.Label80.TabIndex = 158
        Me.Label80.Text = "Observaciones"
        '
        'TextBox6NPI
        '
        Me.TextBox6NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6NPI.Location = New System.Drawing.Point(134, 180)
        Me.TextBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6NPI.Multiline = True
        Me.TextBox6NPI.Name = "TextBox6NPI"
        Me.TextBox6NPI.Size = New System.Drawing.Size(336, 20)
        Me.TextBox6NPI.TabIndex = 6
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(667, 12)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(58, 13)
        Me.Label81.TabIndex = 154
        Me.Label81.Text = "Pedido por"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.Location = New System.Drawing.Point(490, 49)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(36, 13)
        Me.Label82.TabIndex = 153
        Me.Label82.Text = "Grupo"
        '
        'TextBox5NPI
        '
        Me.TextBox5NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5NPI.Location = New System.Drawing.Point(667, 27)
        Me.TextBox5NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5NPI.Name = "TextBox5NPI"
        Me.TextBox5NPI.Size = New System.Drawing.Size(132, 20)
        Me.TextBox5NPI.TabIndex = 13
        '
        'TextBox4NPI
        '
        Me.TextBox4NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4NPI.Location = New System.Drawing.Point(490, 63)
        Me.TextBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4NPI.Name = "TextBox4NPI"
        Me.TextBox4NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox4NPI.TabIndex = 8
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(491, 12)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(55, 13)
        Me.Label83.TabIndex = 147
        Me.Label83.Text = "Ubicación"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.Location = New System.Drawing.Point(668, 49)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(71, 13)
        Me.Label84.TabIndex = 146
        Me.Label84.Text = "Tipo Contrato"
        '
        'ComboBox4NPI
        '
        Me.ComboBox4NPI.FormattingEnabled = True
        Me.ComboBox4NPI.Items.AddRange(New Object() {"DIARIO", "SEMANAL", "MENSUAL", "FIN DE OBRA", "INDEFINIDO", "SUSTITUCION"})
        Me.ComboBox4NPI.Location = New System.Drawing.Point(667, 63)
        Me.ComboBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4NPI.Name = "ComboBox4NPI"
        Me.ComboBox4NPI.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox4NPI.TabIndex = 14
        Me.ComboBox4NPI.Text = "DIARIO"
        '
        'TextBox1NPI
        '
        Me.TextBox1NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1NPI.Location = New System.Drawing.Point(490, 28)
        Me.TextBox1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1NPI.Name = "TextBox1NPI"
        Me.TextBox1NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1NPI.TabIndex = 7
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(929, 53)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(35, 13)
        Me.Label85.TabIndex = 127
        Me.Label85.Text = "Horas"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(869, 53)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(36, 13)
        Me.Label86.TabIndex = 126
        Me.Label86.Text = "Salida"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Location = New System.Drawing.Point(812, 53)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(44, 13)
        Me.Label87.TabIndex = 125
        Me.Label87.Text = "Entrada"
        '
        'CheckBox2NPI
        '
        Me.CheckBox2NPI.AutoSize = True
        Me.CheckBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2NPI.Location = New System.Drawing.Point(667, 215)
        Me.CheckBox2NPI.Name = "CheckBox2NPI"
        Me.CheckBox2NPI.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2NPI.TabIndex = 124
        Me.CheckBox2NPI.Text = "Sin fecha fin"
        Me.CheckBox2NPI.UseVisualStyleBackColor = True
        Me.CheckBox2NPI.Visible = False
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(668, 170)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(21, 13)
        Me.Label88.TabIndex = 123
        Me.Label88.Text = "Fin"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Location = New System.Drawing.Point(668, 129)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(32, 13)
        Me.Label89.TabIndex = 122
        Me.Label89.Text = "Inicio"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(668, 90)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(43, 13)
        Me.Label90.TabIndex = 121
        Me.Label90.Text = "Nº PAX"
        '
        'TextBox2NPI
        '
        Me.TextBox2NPI.Enabled = False
        Me.TextBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2NPI.ForeColor = System.Drawing.Color.Green
        Me.TextBox2NPI.Location = New System.Drawing.Point(932, 67)
        Me.TextBox2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2NPI.Name = "TextBox2NPI"
        Me.TextBox2NPI.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2NPI.TabIndex = 17
        Me.TextBox2NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2NPI
        '
        Me.MaskedTextBox2NPI.Location = New System.Drawing.Point(872, 67)
        Me.MaskedTextBox2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2NPI.Mask = "00:00"
        Me.MaskedTextBox2NPI.Name = "MaskedTextBox2NPI"
        Me.MaskedTextBox2NPI.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2NPI.TabIndex = 19
        Me.MaskedTextBox2NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2NPI.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1NPI
        '
        Me.MaskedTextBox1NPI.Location = New System.Drawing.Point(812, 67)
        Me.MaskedTextBox1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1NPI.Mask = "00:00"
        Me.MaskedTextBox1NPI.Name = "MaskedTextBox1NPI"
        Me.MaskedTextBox1NPI.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1NPI.TabIndex = 18
        Me.MaskedTextBox1NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1NPI.ValidatingType = GetType(Date)
        '
        'DateTimePicker2NPI
        '
        Me.DateTimePicker2NPI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2NPI.Location = New System.Drawing.Point(667, 186)
        Me.DateTimePicker2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2NPI.Name = "DateTimePicker2NPI"
        Me.DateTimePicker2NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2NPI.TabIndex = 17
        '
        'DateTimePicker1NPI
        '
        Me.DateTimePicker1NPI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1NPI.Location = New System.Drawing.Point(667, 146)
        Me.DateTimePicker1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1NPI.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1NPI.Name = "DateTimePicker1NPI"
        Me.DateTimePicker1NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1NPI.TabIndex = 16
        '
        'CantidadNPI
        '
        Me.CantidadNPI.Enabled = False
        Me.CantidadNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadNPI.Location = New System.Drawing.Point(667, 105)
        Me.CantidadNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadNPI.Name = "CantidadNPI"
        Me.CantidadNPI.Size = New System.Drawing.Size(35, 20)
        Me.CantidadNPI.TabIndex = 15
        Me.CantidadNPI.Text = "1"
        Me.CantidadNPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Location = New System.Drawing.Point(177, 89)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(54, 13)
        Me.Label91.TabIndex = 105
        Me.Label91.Text = "Categoría"
        '
        'TextBox10NPI
        '
        Me.TextBox10NPI.Enabled = False
        Me.TextBox10NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10NPI.Location = New System.Drawing.Point(178, 103)
        Me.TextBox10NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10NPI.Name = "TextBox10NPI"
        Me.TextBox10NPI.Size = New System.Drawing.Size(295, 22)
        Me.TextBox10NPI.TabIndex = 10
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Location = New System.Drawing.Point(177, 53)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(57, 13)
        Me.Label92.TabIndex = 100
        Me.Label92.Text = "Subcliente"
        '
        'TextBox9NPI
        '
        Me.TextBox9NPI.Enabled = False
        Me.TextBox9NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9NPI.Location = New System.Drawing.Point(178, 67)
        Me.TextBox9NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9NPI.Name = "TextBox9NPI"
        Me.TextBox9NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox9NPI.TabIndex = 9
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Location = New System.Drawing.Point(490, 82)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(49, 13)
        Me.Label93.TabIndex = 96
        Me.Label93.Text = "Proyecto"
        '
        'TextBoxproyNPI
        '
        Me.TextBoxproyNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyNPI.Location = New System.Drawing.Point(490, 96)
        Me.TextBoxproyNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyNPI.Name = "TextBoxproyNPI"
        Me.TextBoxproyNPI.Size = New System.Drawing.Size(163, 22)
        Me.TextBoxproyNPI.TabIndex = 9
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox7.ForeColor = System.Drawing.Color.Black
        Me.CheckBox7.Location = New System.Drawing.Point(817, 215)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox7.TabIndex = 5
        Me.CheckBox7.Text = "Guardia"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Location = New System.Drawing.Point(10, 113)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(58, 13)
        Me.Label94.TabIndex = 93
        Me.Label94.Text = "Pedido por"
        '
        'ComboBox3NPI
        '
        Me.ComboBox3NPI.FormattingEnabled = True
        Me.ComboBox3NPI.Items.AddRange(New Object() {"Telefono", "Email", "Aplicacion"})
        Me.ComboBox3NPI.Location = New System.Drawing.Point(16, 129)
        Me.ComboBox3NPI.Name = "ComboBox3NPI"
        Me.ComboBox3NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox3NPI.TabIndex = 2
        Me.ComboBox3NPI.Text = "Telefono"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Black
        Me.Label95.Location = New System.Drawing.Point(9, 63)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 13)
        Me.Label95.TabIndex = 91
        Me.Label95.Text = "Delegación"
        '
        'ComboBox2NPI
        '
        Me.ComboBox2NPI.FormattingEnabled = True
        Me.ComboBox2NPI.Location = New System.Drawing.Point(15, 79)
        Me.ComboBox2NPI.Name = "ComboBox2NPI"
        Me.ComboBox2NPI.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPI.TabIndex = 1
        Me.ComboBox2NPI.Text = "Madrid"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Black
        Me.Label96.Location = New System.Drawing.Point(181, 12)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(39, 13)
        Me.Label96.TabIndex = 89
        Me.Label96.Text = "Cliente"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(142, 12)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(26, 13)
        Me.Label97.TabIndex = 88
        Me.Label97.Text = "Cod"
        '
        'TextBox11NPI
        '
        Me.TextBox11NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11NPI.Location = New System.Drawing.Point(135, 29)
        Me.TextBox11NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11NPI.Name = "TextBox11NPI"
        Me.TextBox11NPI.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11NPI.TabIndex = 4
        Me.TextBox11NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8NPI
        '
        Me.TextBox8NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8NPI.Location = New System.Drawing.Point(178, 29)
        Me.TextBox8NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8NPI.Name = "TextBox8NPI"
        Me.TextBox8NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox8NPI.TabIndex = 8
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(9, 12)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(48, 13)
        Me.Label98.TabIndex = 1
        Me.Label98.Text = "Empresa"
        '
        'ComboBox1NPI
        '
        Me.ComboBox1NPI.FormattingEnabled = True
        Me.ComboBox1NPI.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox1NPI.Location = New System.Drawing.Point(15, 29)
        Me.ComboBox1NPI.Name = "ComboBox1NPI"
        Me.ComboBox1NPI.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox1NPI.TabIndex = 0
        Me.ComboBox1NPI.Text = "ETT"
        '
        'TextBox16NPI
        '
        Me.TextBox16NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16NPI.Location = New System.Drawing.Point(976, 32)
        Me.TextBox16NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16NPI.Name = "TextBox16NPI"
        Me.TextBox16NPI.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16NPI.TabIndex = 20
        '
        'TabPage3VP
        '
        Me.TabPage3VP.Controls.Add(Me.DataGridViewPetCli)
        Me.TabPage3VP.Controls.Add(Me.Panel19)
        Me.TabPage3VP.Controls.Add(Me.Panel21)
        Me.TabPage3VP.Controls.Add(Me.Panel22)
        Me.TabPage3VP.Controls.Add(Me.Panel23)
        Me.TabPage3VP.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3VP.Name = "TabPage3VP"
        Me.TabPage3VP.Size = New System.Drawing.Size(1287, 582)
        Me.TabPage3VP.TabIndex = 2
        Me.TabPage3VP.Text = "Recepción clientes"
        Me.TabPage3VP.UseVisualStyleBackColor = True
        '
        'DataGridViewPetCli
        '
        Me.DataGridViewPetCli.AllowUserToAddRows = False
        Me.DataGridViewPetCli.AllowUserToDeleteRows = False
        Me.DataGridViewPetCli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPetCli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPetCli.EnableHeadersVisualStyles = False
        Me.DataGridViewPetCli.Location = New System.Drawing.Point(13, 240)
        Me.DataGridViewPetCli.Name = "DataGridViewPetCli"
        Me.DataGridViewPetCli.ReadOnly = True
        Me.DataGridViewPetCli.RowHeadersWidth = 25
        Me.DataGridViewPetCli.Size = New System.Drawing.Size(1261, 307)
        Me.DataGridViewPetCli.TabIndex = 145
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel19.Controls.Add(Me.TextBox21)
        Me.Panel19.Controls.Add(Me.PictureBox2RNPE)
        Me.Panel19.Controls.Add(Me.MaskedTextBox10)
        Me.Panel19.Controls.Add(Me.MaskedTextBox9)
        Me.Panel19.Controls.Add(Me.Label34)
        Me.Panel19.Controls.Add(Me.TextBox20)
        Me.Panel19.Controls.Add(Me.MaskedTextBox8)
        Me.Panel19.Controls.Add(Me.MaskedTextBox7)
        Me.Panel19.Controls.Add(Me.TextBox19)
        Me.Panel19.Controls.Add(Me.MaskedTextBox6)
        Me.Panel19.Controls.Add(Me.MaskedTextBox5)
        Me.Panel19.Controls.Add(Me.TextBox18)
        Me.Panel19.Controls.Add(Me.MaskedTextBox4)
        Me.Panel19.Controls.Add(Me.MaskedTextBox3)
        Me.Panel19.Controls.Add(Me.Label35)
        Me.Panel19.Controls.Add(Me.TextBox17)
        Me.Panel19.Controls.Add(Me.CheckBox5)
        Me.Panel19.Controls.Add(Me.Label36)
        Me.Panel19.Controls.Add(Me.Label37)
        Me.Panel19.Controls.Add(Me.Panel14)
        Me.Panel19.Controls.Add(Me.Panel15)
        Me.Panel19.Controls.Add(Me.ListBox3RNPE)
        Me.Panel19.Controls.Add(Me.Panel16)
        Me.Panel19.Controls.Add(Me.ListBox4RNPE)
        Me.Panel19.Controls.Add(Me.Panel17)
        Me.Panel19.Controls.Add(Me.ListBox5RNPE)
        Me.Panel19.Controls.Add(Me.Panel18)
        Me.Panel19.Controls.Add(Me.ListBox1RNPE)
        Me.Panel19.Controls.Add(Me.Label38)
        Me.Panel19.Controls.Add(Me.ComboBox5RNPE)
        Me.Panel19.Controls.Add(Me.Label40)
        Me.Panel19.Controls.Add(Me.TextBox15RNPE)
        Me.Panel19.Controls.Add(Me.TextBox3RNPE)
        Me.Panel19.Controls.Add(Me.ListBox6RNPE)
        Me.Panel19.Controls.Add(Me.ListBox2RNPE)
        Me.Panel19.Controls.Add(Me.CheckBox4)
        Me.Panel19.Controls.Add(Me.CheckBox3)
        Me.Panel19.Controls.Add(Me.ComboBox6RNPE)
        Me.Panel19.Controls.Add(Me.Label39)
        Me.Panel19.Controls.Add(Me.Label41)
        Me.Panel19.Controls.Add(Me.Label42)
        Me.Panel19.Controls.Add(Me.Label43)
        Me.Panel19.Controls.Add(Me.Label44)
        Me.Panel19.Controls.Add(Me.TextBox7RNPE)
        Me.Panel19.Controls.Add(Me.TextBox13RNPE)
        Me.Panel19.Controls.Add(Me.TextBox14RNPE)
        Me.Panel19.Controls.Add(Me.Label45)
        Me.Panel19.Controls.Add(Me.TextBox12RNPE)
        Me.Panel19.Controls.Add(Me.Label46)
        Me.Panel19.Controls.Add(Me.TextBox6RNPE)
        Me.Panel19.Controls.Add(Me.Label47)
        Me.Panel19.Controls.Add(Me.Label48)
        Me.Panel19.Controls.Add(Me.TextBox5RNPE)
        Me.Panel19.Controls.Add(Me.TextBox4RNPE)
        Me.Panel19.Controls.Add(Me.Label49)
        Me.Panel19.Controls.Add(Me.Label50)
        Me.Panel19.Controls.Add(Me.ComboBox4RNPE)
        Me.Panel19.Controls.Add(Me.TextBox1RNPE)
        Me.Panel19.Controls.Add(Me.Label51)
        Me.Panel19.Controls.Add(Me.Label52)
        Me.Panel19.Controls.Add(Me.Label53)
        Me.Panel19.Controls.Add(Me.CheckBox2RNPE)
        Me.Panel19.Controls.Add(Me.Label54)
        Me.Panel19.Controls.Add(Me.Label55)
        Me.Panel19.Controls.Add(Me.Label56)
        Me.Panel19.Controls.Add(Me.TextBox2RNPE)
        Me.Panel19.Controls.Add(Me.MaskedTextBox2RNPE)
        Me.Panel19.Controls.Add(Me.MaskedTextBox1RNPE)
        Me.Panel19.Controls.Add(Me.DateTimePicker2RNPE)
        Me.Panel19.Controls.Add(Me.DateTimePicker1RNPE)
        Me.Panel19.Controls.Add(Me.CantidadRNPE)
        Me.Panel19.Controls.Add(Me.Label57)
        Me.Panel19.Controls.Add(Me.TextBox10RNPE)
        Me.Panel19.Controls.Add(Me.Label58)
        Me.Panel19.Controls.Add(Me.TextBox9RNPE)
        Me.Panel19.Controls.Add(Me.Labelproy)
        Me.Panel19.Controls.Add(Me.TextBoxproyRNPE)
        Me.Panel19.Controls.Add(Me.CheckBox2)
        Me.Panel19.Controls.Add(Me.Label59)
        Me.Panel19.Controls.Add(Me.ComboBox3RNPE)
        Me.Panel19.Controls.Add(Me.Label60)
        Me.Panel19.Controls.Add(Me.ComboBox2RNPE)
        Me.Panel19.Controls.Add(Me.Label61)
        Me.Panel19.Controls.Add(Me.Label62)
        Me.Panel19.Controls.Add(Me.TextBox11RNPE)
        Me.Panel19.Controls.Add(Me.TextBox8RNPE)
        Me.Panel19.Controls.Add(Me.Label63)
        Me.Panel19.Controls.Add(Me.ComboBox1RNPE)
        Me.Panel19.Controls.Add(Me.TextBox16RNPE)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.ForeColor = System.Drawing.Color.Black
        Me.Panel19.Location = New System.Drawing.Point(13, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(1261, 240)
        Me.Panel19.TabIndex = 139
        '
        'TextBox21
        '
        Me.TextBox21.Enabled = False
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.Green
        Me.TextBox21.Location = New System.Drawing.Point(932, 164)
        Me.TextBox21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(27, 20)
        Me.TextBox21.TabIndex = 227
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox21.Visible = False
        '
        'PictureBox2RNPE
        '
        Me.PictureBox2RNPE.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2RNPE.Location = New System.Drawing.Point(1155, 121)
        Me.PictureBox2RNPE.Name = "PictureBox2RNPE"
        Me.PictureBox2RNPE.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2RNPE.TabIndex = 171
        Me.PictureBox2RNPE.TabStop = False
        '
        'MaskedTextBox10
        '
        Me.MaskedTextBox10.Location = New System.Drawing.Point(872, 164)
        Me.MaskedTextBox10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox10.Mask = "00:00"
        Me.MaskedTextBox10.Name = "MaskedTextBox10"
        Me.MaskedTextBox10.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox10.TabIndex = 229
        Me.MaskedTextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox10.ValidatingType = GetType(Date)
        Me.MaskedTextBox10.Visible = False
        '
        'MaskedTextBox9
        '
        Me.MaskedTextBox9.Location = New System.Drawing.Point(812, 164)
        Me.MaskedTextBox9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox9.Mask = "00:00"
        Me.MaskedTextBox9.Name = "MaskedTextBox9"
        Me.MaskedTextBox9.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox9.TabIndex = 228
        Me.MaskedTextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox9.ValidatingType = GetType(Date)
        Me.MaskedTextBox9.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(940, 191)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(13, 13)
        Me.Label34.TabIndex = 226
        Me.Label34.Text = "0"
        Me.Label34.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.Enabled = False
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.Green
        Me.TextBox20.Location = New System.Drawing.Point(932, 139)
        Me.TextBox20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(27, 20)
        Me.TextBox20.TabIndex = 223
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox20.Visible = False
        '
        'MaskedTextBox8
        '
        Me.MaskedTextBox8.Location = New System.Drawing.Point(872, 139)
        Me.MaskedTextBox8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox8.Mask = "00:00"
        Me.MaskedTextBox8.Name = "MaskedTextBox8"
        Me.MaskedTextBox8.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox8.TabIndex = 225
        Me.MaskedTextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox8.ValidatingType = GetType(Date)
        Me.MaskedTextBox8.Visible = False
        '
        'MaskedTextBox7
        '
        Me.MaskedTextBox7.Location = New System.Drawing.Point(812, 139)
        Me.MaskedTextBox7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox7.Mask = "00:00"
        Me.MaskedTextBox7.Name = "MaskedTextBox7"
        Me.MaskedTextBox7.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox7.TabIndex = 224
        Me.MaskedTextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox7.ValidatingType = GetType(Date)
        Me.MaskedTextBox7.Visible = False
        '
        'TextBox19
        '
        Me.TextBox19.Enabled = False
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox19.ForeColor = System.Drawing.Color.Green
        Me.TextBox19.Location = New System.Drawing.Point(932, 115)
        Me.TextBox19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(27, 20)
        Me.TextBox19.TabIndex = 220
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox19.Visible = False
        '
        'MaskedTextBox6
        '
        Me.MaskedTextBox6.Location = New System.Drawing.Point(872, 115)
        Me.MaskedTextBox6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox6.Mask = "00:00"
        Me.MaskedTextBox6.Name = "MaskedTextBox6"
        Me.MaskedTextBox6.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox6.TabIndex = 222
        Me.MaskedTextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox6.ValidatingType = GetType(Date)
        Me.MaskedTextBox6.Visible = False
        '
        'MaskedTextBox5
        '
        Me.MaskedTextBox5.Location = New System.Drawing.Point(812, 115)
        Me.MaskedTextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox5.Mask = "00:00"
        Me.MaskedTextBox5.Name = "MaskedTextBox5"
        Me.MaskedTextBox5.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox5.TabIndex = 221
        Me.MaskedTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox5.ValidatingType = GetType(Date)
        Me.MaskedTextBox5.Visible = False
        '
        'TextBox18
        '
        Me.TextBox18.Enabled = False
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.Green
        Me.TextBox18.Location = New System.Drawing.Point(932, 91)
        Me.TextBox18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(27, 20)
        Me.TextBox18.TabIndex = 217
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox18.Visible = False
        '
        'MaskedTextBox4
        '
        Me.MaskedTextBox4.Location = New System.Drawing.Point(872, 91)
        Me.MaskedTextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox4.Mask = "00:00"
        Me.MaskedTextBox4.Name = "MaskedTextBox4"
        Me.MaskedTextBox4.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox4.TabIndex = 219
        Me.MaskedTextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox4.ValidatingType = GetType(Date)
        Me.MaskedTextBox4.Visible = False
        '
        'MaskedTextBox3
        '
        Me.MaskedTextBox3.Location = New System.Drawing.Point(812, 91)
        Me.MaskedTextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox3.Mask = "00:00"
        Me.MaskedTextBox3.Name = "MaskedTextBox3"
        Me.MaskedTextBox3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox3.TabIndex = 218
        Me.MaskedTextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox3.ValidatingType = GetType(Date)
        Me.MaskedTextBox3.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(919, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 216
        Me.Label35.Text = "Turnos"
        Me.Label35.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(920, 30)
        Me.TextBox17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(39, 20)
        Me.TextBox17.TabIndex = 215
        Me.TextBox17.Text = "2"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox17.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox5.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5.Location = New System.Drawing.Point(812, 33)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox5.TabIndex = 214
        Me.CheckBox5.Text = "Jornada partida"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(142, 89)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(26, 13)
        Me.Label36.TabIndex = 213
        Me.Label36.Text = "Cod"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(142, 53)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 13)
        Me.Label37.TabIndex = 212
        Me.Label37.Text = "Cod"
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.Black
        Me.Panel14.Location = New System.Drawing.Point(972, 28)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(2, 200)
        Me.Panel14.TabIndex = 211
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Black
        Me.Panel15.Location = New System.Drawing.Point(809, 29)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(2, 200)
        Me.Panel15.TabIndex = 210
        '
        'ListBox3RNPE
        '
        Me.ListBox3RNPE.FormattingEnabled = True
        Me.ListBox3RNPE.Location = New System.Drawing.Point(178, 50)
        Me.ListBox3RNPE.Name = "ListBox3RNPE"
        Me.ListBox3RNPE.Size = New System.Drawing.Size(222, 82)
        Me.ListBox3RNPE.TabIndex = 1
        Me.ListBox3RNPE.Visible = False
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.Black
        Me.Panel16.Location = New System.Drawing.Point(659, 28)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(2, 200)
        Me.Panel16.TabIndex = 209
        '
        'ListBox4RNPE
        '
        Me.ListBox4RNPE.FormattingEnabled = True
        Me.ListBox4RNPE.Location = New System.Drawing.Point(178, 89)
        Me.ListBox4RNPE.Name = "ListBox4RNPE"
        Me.ListBox4RNPE.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4RNPE.TabIndex = 2
        Me.ListBox4RNPE.Visible = False
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.Black
        Me.Panel17.Location = New System.Drawing.Point(479, 27)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(2, 200)
        Me.Panel17.TabIndex = 208
        '
        'ListBox5RNPE
        '
        Me.ListBox5RNPE.FormattingEnabled = True
        Me.ListBox5RNPE.Location = New System.Drawing.Point(178, 124)
        Me.ListBox5RNPE.Name = "ListBox5RNPE"
        Me.ListBox5RNPE.Size = New System.Drawing.Size(223, 82)
        Me.ListBox5RNPE.TabIndex = 3
        Me.ListBox5RNPE.Visible = False
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.Black
        Me.Panel18.Location = New System.Drawing.Point(126, 26)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(2, 182)
        Me.Panel18.TabIndex = 207
        '
        'ListBox1RNPE
        '
        Me.ListBox1RNPE.FormattingEnabled = True
        Me.ListBox1RNPE.Location = New System.Drawing.Point(1027, 55)
        Me.ListBox1RNPE.Name = "ListBox1RNPE"
        Me.ListBox1RNPE.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1RNPE.TabIndex = 205
        Me.ListBox1RNPE.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label38.Location = New System.Drawing.Point(131, 127)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(110, 13)
        Me.Label38.TabIndex = 204
        Me.Label38.Text = "Linea de contratación"
        '
        'ComboBox5RNPE
        '
        Me.ComboBox5RNPE.FormattingEnabled = True
        Me.ComboBox5RNPE.Location = New System.Drawing.Point(134, 141)
        Me.ComboBox5RNPE.Name = "ComboBox5RNPE"
        Me.ComboBox5RNPE.Size = New System.Drawing.Size(339, 21)
        Me.ComboBox5RNPE.TabIndex = 5
        Me.ComboBox5RNPE.Text = "Selecciona un trabajo a efectuar"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(1198, 221)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(0, 16)
        Me.Label40.TabIndex = 178
        Me.Label40.Visible = False
        '
        'TextBox15RNPE
        '
        Me.TextBox15RNPE.Enabled = False
        Me.TextBox15RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15RNPE.Location = New System.Drawing.Point(134, 103)
        Me.TextBox15RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox15RNPE.Name = "TextBox15RNPE"
        Me.TextBox15RNPE.Size = New System.Drawing.Size(40, 22)
        Me.TextBox15RNPE.TabIndex = 176
        Me.TextBox15RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3RNPE
        '
        Me.TextBox3RNPE.Enabled = False
        Me.TextBox3RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3RNPE.Location = New System.Drawing.Point(134, 67)
        Me.TextBox3RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3RNPE.Name = "TextBox3RNPE"
        Me.TextBox3RNPE.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3RNPE.TabIndex = 175
        Me.TextBox3RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox6RNPE
        '
        Me.ListBox6RNPE.FormattingEnabled = True
        Me.ListBox6RNPE.Location = New System.Drawing.Point(667, 47)
        Me.ListBox6RNPE.Name = "ListBox6RNPE"
        Me.ListBox6RNPE.Size = New System.Drawing.Size(132, 56)
        Me.ListBox6RNPE.TabIndex = 155
        Me.ListBox6RNPE.Visible = False
        '
        'ListBox2RNPE
        '
        Me.ListBox2RNPE.FormattingEnabled = True
        Me.ListBox2RNPE.Location = New System.Drawing.Point(490, 47)
        Me.ListBox2RNPE.Name = "ListBox2RNPE"
        Me.ListBox2RNPE.Size = New System.Drawing.Size(163, 56)
        Me.ListBox2RNPE.TabIndex = 148
        Me.ListBox2RNPE.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox4.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4.Location = New System.Drawing.Point(1103, 208)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox4.TabIndex = 18
        Me.CheckBox4.Text = "Cambio temporal de cliente"
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox3.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3.Location = New System.Drawing.Point(980, 208)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Text = "Sin alta en el centro"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'ComboBox6RNPE
        '
        Me.ComboBox6RNPE.FormattingEnabled = True
        Me.ComboBox6RNPE.Location = New System.Drawing.Point(16, 179)
        Me.ComboBox6RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6RNPE.Name = "ComboBox6RNPE"
        Me.ComboBox6RNPE.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox6RNPE.TabIndex = 3
        Me.ComboBox6RNPE.Text = "Restauracion"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(9, 164)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(74, 13)
        Me.Label39.TabIndex = 174
        Me.Label39.Text = "Departamento"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(490, 158)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 13)
        Me.Label41.TabIndex = 170
        Me.Label41.Text = "Facturar a"
        Me.Label41.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(490, 119)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(56, 13)
        Me.Label42.TabIndex = 169
        Me.Label42.Text = "Dimension"
        Me.Label42.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(975, 179)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(137, 16)
        Me.Label43.TabIndex = 168
        Me.Label43.Text = "Trabajador seleccionado"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(1024, 15)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(58, 13)
        Me.Label44.TabIndex = 167
        Me.Label44.Text = "Trabajador"
        '
        'TextBox7RNPE
        '
        Me.TextBox7RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7RNPE.Location = New System.Drawing.Point(1027, 32)
        Me.TextBox7RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7RNPE.Name = "TextBox7RNPE"
        Me.TextBox7RNPE.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7RNPE.TabIndex = 21
        '
        'TextBox13RNPE
        '
        Me.TextBox13RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13RNPE.Location = New System.Drawing.Point(490, 136)
        Me.TextBox13RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox13RNPE.Name = "TextBox13RNPE"
        Me.TextBox13RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox13RNPE.TabIndex = 10
        Me.TextBox13RNPE.Visible = False
        '
        'TextBox14RNPE
        '
        Me.TextBox14RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14RNPE.Location = New System.Drawing.Point(490, 175)
        Me.TextBox14RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox14RNPE.Name = "TextBox14RNPE"
        Me.TextBox14RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox14RNPE.TabIndex = 11
        Me.TextBox14RNPE.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(490, 195)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(45, 13)
        Me.Label45.TabIndex = 160
        Me.Label45.Text = "Servicio"
        Me.Label45.Visible = False
        '
        'TextBox12RNPE
        '
        Me.TextBox12RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12RNPE.Location = New System.Drawing.Point(490, 212)
        Me.TextBox12RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox12RNPE.Name = "TextBox12RNPE"
        Me.TextBox12RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox12RNPE.TabIndex = 12
        Me.TextBox12RNPE.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(131, 165)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(78, 13)
        Me.Label46.TabIndex = 158
        Me.Label46.Text = "Observaciones"
        '
        'TextBox6RNPE
        '
        Me.TextBox6RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6RNPE.Location = New System.Drawing.Point(134, 180)
        Me.TextBox6RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6RNPE.Multiline = True
        Me.TextBox6RNPE.Name = "TextBox6RNPE"
        Me.TextBox6RNPE.Size = New System.Drawing.Size(336, 20)
        Me.TextBox6RNPE.TabIndex = 6
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(667, 12)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(58, 13)
        Me.Label47.TabIndex = 154
        Me.Label47.Text = "Pedido por"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(490, 49)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(36, 13)
        Me.Label48.TabIndex = 153
        Me.Label48.Text = "Grupo"
        '
        'TextBox5RNPE
        '
        Me.TextBox5RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5RNPE.Location = New System.Drawing.Point(667, 27)
        Me.TextBox5RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5RNPE.Name = "TextBox5RNPE"
        Me.TextBox5RNPE.Size = New System.Drawing.Size(132, 20)
        Me.TextBox5RNPE.TabIndex = 13
        '
        'TextBox4RNPE
        '
        Me.TextBox4RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4RNPE.Location = New System.Drawing.Point(490, 63)
        Me.TextBox4RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4RNPE.Name = "TextBox4RNPE"
        Me.TextBox4RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox4RNPE.TabIndex = 8
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(491, 12)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(55, 13)
        Me.Label49.TabIndex = 147
        Me.Label49.Text = "Ubicación"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(668, 49)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(71, 13)
        Me.Label50.TabIndex = 146
        Me.Label50.Text = "Tipo Contrato"
        '
        'ComboBox4RNPE
        '
        Me.ComboBox4RNPE.FormattingEnabled = True
        Me.ComboBox4RNPE.Items.AddRange(New Object() {"DIARIO", "SEMANAL", "MENSUAL", "FIN DE OBRA", "INDEFINIDO", "SUSTITUCION"})
        Me.ComboBox4RNPE.Location = New System.Drawing.Point(667, 63)
        Me.ComboBox4RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4RNPE.Name = "ComboBox4RNPE"
        Me.ComboBox4RNPE.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox4RNPE.TabIndex = 14
        Me.ComboBox4RNPE.Text = "DIARIO"
        '
        'TextBox1RNPE
        '
        Me.TextBox1RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1RNPE.Location = New System.Drawing.Point(490, 28)
        Me.TextBox1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1RNPE.Name = "TextBox1RNPE"
        Me.TextBox1RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1RNPE.TabIndex = 7
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(929, 53)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(35, 13)
        Me.Label51.TabIndex = 127
        Me.Label51.Text = "Horas"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(869, 53)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(36, 13)
        Me.Label52.TabIndex = 126
        Me.Label52.Text = "Salida"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(812, 53)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 125
        Me.Label53.Text = "Entrada"
        '
        'CheckBox2RNPE
        '
        Me.CheckBox2RNPE.AutoSize = True
        Me.CheckBox2RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2RNPE.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2RNPE.Location = New System.Drawing.Point(667, 215)
        Me.CheckBox2RNPE.Name = "CheckBox2RNPE"
        Me.CheckBox2RNPE.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2RNPE.TabIndex = 124
        Me.CheckBox2RNPE.Text = "Sin fecha fin"
        Me.CheckBox2RNPE.UseVisualStyleBackColor = True
        Me.CheckBox2RNPE.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(668, 170)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(21, 13)
        Me.Label54.TabIndex = 123
        Me.Label54.Text = "Fin"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(668, 129)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(32, 13)
        Me.Label55.TabIndex = 122
        Me.Label55.Text = "Inicio"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(668, 90)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(43, 13)
        Me.Label56.TabIndex = 121
        Me.Label56.Text = "Nº PAX"
        '
        'TextBox2RNPE
        '
        Me.TextBox2RNPE.Enabled = False
        Me.TextBox2RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2RNPE.ForeColor = System.Drawing.Color.Green
        Me.TextBox2RNPE.Location = New System.Drawing.Point(932, 67)
        Me.TextBox2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2RNPE.Name = "TextBox2RNPE"
        Me.TextBox2RNPE.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2RNPE.TabIndex = 17
        Me.TextBox2RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2RNPE
        '
        Me.MaskedTextBox2RNPE.Location = New System.Drawing.Point(872, 67)
        Me.MaskedTextBox2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPE.Mask = "00:00"
        Me.MaskedTextBox2RNPE.Name = "MaskedTextBox2RNPE"
        Me.MaskedTextBox2RNPE.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPE.TabIndex = 19
        Me.MaskedTextBox2RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPE.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPE
        '
        Me.MaskedTextBox1RNPE.Location = New System.Drawing.Point(812, 67)
        Me.MaskedTextBox1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPE.Mask = "00:00"
        Me.MaskedTextBox1RNPE.Name = "MaskedTextBox1RNPE"
        Me.MaskedTextBox1RNPE.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPE.TabIndex = 18
        Me.MaskedTextBox1RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPE.ValidatingType = GetType(Date)
        '
        'DateTimePicker2RNPE
        '
        Me.DateTimePicker2RNPE.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2RNPE.Location = New System.Drawing.Point(667, 186)
        Me.DateTimePicker2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2RNPE.Name = "DateTimePicker2RNPE"
        Me.DateTimePicker2RNPE.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2RNPE.TabIndex = 17
        '
        'DateTimePicker1RNPE
        '
        Me.DateTimePicker1RNPE.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1RNPE.Location = New System.Drawing.Point(667, 146)
        Me.DateTimePicker1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1RNPE.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1RNPE.Name = "DateTimePicker1RNPE"
        Me.DateTimePicker1RNPE.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1RNPE.TabIndex = 16
        '
        'CantidadRNPE
        '
        Me.CantidadRNPE.Enabled = False
        Me.CantidadRNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadRNPE.Location = New System.Drawing.Point(667, 105)
        Me.CantidadRNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadRNPE.Name = "CantidadRNPE"
        Me.CantidadRNPE.Size = New System.Drawing.Size(35, 20)
        Me.CantidadRNPE.TabIndex = 15
        Me.CantidadRNPE.Text = "1"
        Me.CantidadRNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(177, 89)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(54, 13)
        Me.Label57.TabIndex = 105
        Me.Label57.Text = "Categoría"
        '
        'TextBox10RNPE
        '
        Me.TextBox10RNPE.Enabled = False
        Me.TextBox10RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10RNPE.Location = New System.Drawing.Point(178, 103)
        Me.TextBox10RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10RNPE.Name = "TextBox10RNPE"
        Me.TextBox10RNPE.Size = New System.Drawing.Size(295, 22)
        Me.TextBox10RNPE.TabIndex = 10
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(177, 53)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(57, 13)
        Me.Label58.TabIndex = 100
        Me.Label58.Text = "Subcliente"
        '
        'TextBox9RNPE
        '
        Me.TextBox9RNPE.Enabled = False
        Me.TextBox9RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9RNPE.Location = New System.Drawing.Point(178, 67)
        Me.TextBox9RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9RNPE.Name = "TextBox9RNPE"
        Me.TextBox9RNPE.Size = New System.Drawing.Size(294, 22)
        Me.TextBox9RNPE.TabIndex = 9
        '
        'Labelproy
        '
        Me.Labelproy.AutoSize = True
        Me.Labelproy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproy.ForeColor = System.Drawing.Color.Black
        Me.Labelproy.Location = New System.Drawing.Point(490, 82)
        Me.Labelproy.Name = "Labelproy"
        Me.Labelproy.Size = New System.Drawing.Size(49, 13)
        Me.Labelproy.TabIndex = 96
        Me.Labelproy.Text = "Proyecto"
        '
        'TextBoxproyRNPE
        '
        Me.TextBoxproyRNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyRNPE.Location = New System.Drawing.Point(490, 96)
        Me.TextBoxproyRNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyRNPE.Name = "TextBoxproyRNPE"
        Me.TextBoxproyRNPE.Size = New System.Drawing.Size(163, 22)
        Me.TextBoxproyRNPE.TabIndex = 9
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2.Location = New System.Drawing.Point(817, 215)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "Guardia"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(10, 113)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(58, 13)
        Me.Label59.TabIndex = 93
        Me.Label59.Text = "Pedido por"
        '
        'ComboBox3RNPE
        '
        Me.ComboBox3RNPE.FormattingEnabled = True
        Me.ComboBox3RNPE.Items.AddRange(New Object() {"Telefono", "Email", "Aplicacion"})
        Me.ComboBox3RNPE.Location = New System.Drawing.Point(16, 129)
        Me.ComboBox3RNPE.Name = "ComboBox3RNPE"
        Me.ComboBox3RNPE.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox3RNPE.TabIndex = 2
        Me.ComboBox3RNPE.Text = "Telefono"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(9, 63)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(61, 13)
        Me.Label60.TabIndex = 91
        Me.Label60.Text = "Delegación"
        '
        'ComboBox2RNPE
        '
        Me.ComboBox2RNPE.FormattingEnabled = True
        Me.ComboBox2RNPE.Location = New System.Drawing.Point(15, 79)
        Me.ComboBox2RNPE.Name = "ComboBox2RNPE"
        Me.ComboBox2RNPE.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2RNPE.TabIndex = 1
        Me.ComboBox2RNPE.Text = "Madrid"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(181, 12)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(39, 13)
        Me.Label61.TabIndex = 89
        Me.Label61.Text = "Cliente"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(142, 12)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(26, 13)
        Me.Label62.TabIndex = 88
        Me.Label62.Text = "Cod"
        '
        'TextBox11RNPE
        '
        Me.TextBox11RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11RNPE.Location = New System.Drawing.Point(135, 29)
        Me.TextBox11RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11RNPE.Name = "TextBox11RNPE"
        Me.TextBox11RNPE.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11RNPE.TabIndex = 4
        Me.TextBox11RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8RNPE
        '
        Me.TextBox8RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8RNPE.Location = New System.Drawing.Point(178, 29)
        Me.TextBox8RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8RNPE.Name = "TextBox8RNPE"
        Me.TextBox8RNPE.Size = New System.Drawing.Size(294, 22)
        Me.TextBox8RNPE.TabIndex = 8
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(9, 12)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(48, 13)
        Me.Label63.TabIndex = 1
        Me.Label63.Text = "Empresa"
        '
        'ComboBox1RNPE
        '
        Me.ComboBox1RNPE.FormattingEnabled = True
        Me.ComboBox1RNPE.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox1RNPE.Location = New System.Drawing.Point(15, 29)
        Me.ComboBox1RNPE.Name = "ComboBox1RNPE"
        Me.ComboBox1RNPE.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox1RNPE.TabIndex = 0
        Me.ComboBox1RNPE.Text = "ETT"
        '
        'TextBox16RNPE
        '
        Me.TextBox16RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16RNPE.Location = New System.Drawing.Point(976, 32)
        Me.TextBox16RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16RNPE.Name = "TextBox16RNPE"
        Me.TextBox16RNPE.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16RNPE.TabIndex = 20
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel21.Controls.Add(Me.PictureBox2)
        Me.Panel21.Controls.Add(Me.PictureBox6RNPE)
        Me.Panel21.Controls.Add(Me.PictureBox4RNPE)
        Me.Panel21.Controls.Add(Me.Label64)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel21.Location = New System.Drawing.Point(13, 547)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(1261, 35)
        Me.Panel21.TabIndex = 142
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNLARGOGP
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2.Location = New System.Drawing.Point(863, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(149, 35)
        Me.PictureBox2.TabIndex = 210
        Me.PictureBox2.TabStop = False
        '
        'PictureBox6RNPE
        '
        Me.PictureBox6RNPE.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox6RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox6RNPE.Location = New System.Drawing.Point(1012, 0)
        Me.PictureBox6RNPE.Name = "PictureBox6RNPE"
        Me.PictureBox6RNPE.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox6RNPE.TabIndex = 209
        Me.PictureBox6RNPE.TabStop = False
        '
        'PictureBox4RNPE
        '
        Me.PictureBox4RNPE.BackgroundImage = My.Resources.Resources.BTNLARGOauto
        Me.PictureBox4RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox4RNPE.Location = New System.Drawing.Point(1112, 0)
        Me.PictureBox4RNPE.Name = "PictureBox4RNPE"
        Me.PictureBox4RNPE.Size = New System.Drawing.Size(149, 35)
        Me.PictureBox4RNPE.TabIndex = 208
        Me.PictureBox4RNPE.TabStop = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label64.Location = New System.Drawing.Point(3, 3)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(316, 29)
        Me.Label64.TabIndex = 120
        Me.Label64.Text = "Nueva petición del cliente"
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel22.Location = New System.Drawing.Point(1274, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(13, 582)
        Me.Panel22.TabIndex = 141
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel23.Location = New System.Drawing.Point(0, 0)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(13, 582)
        Me.Panel23.TabIndex = 140
        '
        'TabPage2VP
        '
        Me.TabPage2VP.Controls.Add(Me.ListBox1VPETTSC)
        Me.TabPage2VP.Controls.Add(Me.ListBox3VPETTSC)
        Me.TabPage2VP.Controls.Add(Me.DataGridView1VPETTSC)
        Me.TabPage2VP.Controls.Add(Me.Panel8)
        Me.TabPage2VP.Controls.Add(Me.Panel9)
        Me.TabPage2VP.Controls.Add(Me.Panel10)
        Me.TabPage2VP.Controls.Add(Me.Panel13)
        Me.TabPage2VP.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2VP.Name = "TabPage2VP"
        Me.TabPage2VP.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2VP.Size = New System.Drawing.Size(1287, 582)
        Me.TabPage2VP.TabIndex = 1
        Me.TabPage2VP.Text = "Peticiones sin cubrir"
        Me.TabPage2VP.UseVisualStyleBackColor = True
        '
        'ListBox1VPETTSC
        '
        Me.ListBox1VPETTSC.FormattingEnabled = True
        Me.ListBox1VPETTSC.Location = New System.Drawing.Point(597, 85)
        Me.ListBox1VPETTSC.Name = "ListBox1VPETTSC"
        Me.ListBox1VPETTSC.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETTSC.TabIndex = 310
        Me.ListBox1VPETTSC.Visible = False
        '
        'ListBox3VPETTSC
        '
        Me.ListBox3VPETTSC.FormattingEnabled = True
        Me.ListBox3VPETTSC.Location = New System.Drawing.Point(67, 85)
        Me.ListBox3VPETTSC.Name = "ListBox3VPETTSC"
        Me.ListBox3VPETTSC.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETTSC.TabIndex = 308
        Me.ListBox3VPETTSC.Visible = False
        '
        'DataGridView1VPETTSC
        '
        Me.DataGridView1VPETTSC.AllowUserToAddRows = False
        Me.DataGridView1VPETTSC.AllowUserToDeleteRows = False
        Me.DataGridView1VPETTSC.AllowUserToOrderColumns = True
        Me.DataGridView1VPETTSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETTSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETTSC.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETTSC.Location = New System.Drawing.Point(16, 110)
        Me.DataGridView1VPETTSC.Name = "DataGridView1VPETTSC"
        Me.DataGridView1VPETTSC.RowHeadersVisible = False
        Me.DataGridView1VPETTSC.RowHeadersWidth = 20
        Me.DataGridView1VPETTSC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1VPETTSC.Size = New System.Drawing.Size(1255, 434)
        Me.DataGridView1VPETTSC.TabIndex = 307
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(1271, 110)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(13, 434)
        Me.Panel8.TabIndex = 305
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel9.Controls.Add(Me.Button1PRESC)
        Me.Panel9.Controls.Add(Me.Label21)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(16, 544)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1268, 35)
        Me.Panel9.TabIndex = 306
        '
        'Button1PRESC
        '
        Me.Button1PRESC.BackColor = System.Drawing.Color.Transparent
        Me.Button1PRESC.BackgroundImage = My.Resources.Resources.BTNLARGOGC2
        Me.Button1PRESC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1PRESC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1PRESC.FlatAppearance.BorderSize = 0
        Me.Button1PRESC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1PRESC.Location = New System.Drawing.Point(1073, 0)
        Me.Button1PRESC.Name = "Button1PRESC"
        Me.Button1PRESC.Size = New System.Drawing.Size(195, 35)
        Me.Button1PRESC.TabIndex = 121
        Me.Button1PRESC.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label21.Location = New System.Drawing.Point(3, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(287, 29)
        Me.Label21.TabIndex = 120
        Me.Label21.Text = "Ver peticiones sin cubir"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.Button1VPETTSC)
        Me.Panel10.Controls.Add(Me.Label20)
        Me.Panel10.Controls.Add(Me.MaskedTextBox2RNPESC3)
        Me.Panel10.Controls.Add(Me.MaskedTextBox1RNPESC3)
        Me.Panel10.Controls.Add(Me.CheckBox1)
        Me.Panel10.Controls.Add(Me.ComboBox3VPETTSC)
        Me.Panel10.Controls.Add(Me.Label23)
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.ComboBox2VPETTSC)
        Me.Panel10.Controls.Add(Me.Label29)
        Me.Panel10.Controls.Add(Me.ComboBox4VPETTSC)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Controls.Add(Me.Label31)
        Me.Panel10.Controls.Add(Me.Label32)
        Me.Panel10.Controls.Add(Me.Label33)
        Me.Panel10.Controls.Add(Me.TextBox8VPETTSC)
        Me.Panel10.Controls.Add(Me.TextBox11VPETTSC)
        Me.Panel10.Controls.Add(Me.PictureBox1)
        Me.Panel10.Controls.Add(Me.TextBox1VPETTSC)
        Me.Panel10.Controls.Add(Me.TextBox2VPETTSC)
        Me.Panel10.Controls.Add(Me.DateTimePicker1VPETTSC)
        Me.Panel10.Controls.Add(Me.DateTimePicker2VPETTSC)
        Me.Panel10.Controls.Add(Me.Label19)
        Me.Panel10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(16, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1268, 107)
        Me.Panel10.TabIndex = 303
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.Label22)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Controls.Add(Me.Label13)
        Me.Panel11.Controls.Add(Me.Button1)
        Me.Panel11.Controls.Add(Me.MaskedTextBox1)
        Me.Panel11.Controls.Add(Me.MaskedTextBox2)
        Me.Panel11.Location = New System.Drawing.Point(907, 4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(211, 95)
        Me.Panel11.TabIndex = 304
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(150, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 317
        Me.Label22.Text = "Hasta"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(88, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 316
        Me.Label11.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(5, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 315
        Me.Label13.Text = "Hora Entrada"
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(48, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.Button1.TabIndex = 305
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(141, 26)
        Me.MaskedTextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1.Mask = "00:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1.TabIndex = 314
        Me.MaskedTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Location = New System.Drawing.Point(81, 26)
        Me.MaskedTextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2.Mask = "00:00"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2.TabIndex = 313
        Me.MaskedTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2.ValidatingType = GetType(Date)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(570, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 299
        Me.Label15.Text = "Hasta"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(508, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 298
        Me.Label18.Text = "Desde"
        '
        'Button1VPETTSC
        '
        Me.Button1VPETTSC.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETTSC.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETTSC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETTSC.FlatAppearance.BorderSize = 0
        Me.Button1VPETTSC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETTSC.Location = New System.Drawing.Point(801, 17)
        Me.Button1VPETTSC.Name = "Button1VPETTSC"
        Me.Button1VPETTSC.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETTSC.TabIndex = 84
        Me.Button1VPETTSC.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(425, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 13)
        Me.Label20.TabIndex = 297
        Me.Label20.Text = "Hora Entrada"
        '
        'MaskedTextBox2RNPESC3
        '
        Me.MaskedTextBox2RNPESC3.Location = New System.Drawing.Point(561, 22)
        Me.MaskedTextBox2RNPESC3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC3.Mask = "00:00"
        Me.MaskedTextBox2RNPESC3.Name = "MaskedTextBox2RNPESC3"
        Me.MaskedTextBox2RNPESC3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC3.TabIndex = 296
        Me.MaskedTextBox2RNPESC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC3.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPESC3
        '
        Me.MaskedTextBox1RNPESC3.Location = New System.Drawing.Point(501, 22)
        Me.MaskedTextBox1RNPESC3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC3.Mask = "00:00"
        Me.MaskedTextBox1RNPESC3.Name = "MaskedTextBox1RNPESC3"
        Me.MaskedTextBox1RNPESC3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC3.TabIndex = 295
        Me.MaskedTextBox1RNPESC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC3.ValidatingType = GetType(Date)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(621, 24)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox1.TabIndex = 265
        Me.CheckBox1.Text = "Ver solo un registro por petición"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox3VPETTSC
        '
        Me.ComboBox3VPETTSC.FormattingEnabled = True
        Me.ComboBox3VPETTSC.Location = New System.Drawing.Point(283, 62)
        Me.ComboBox3VPETTSC.Name = "ComboBox3VPETTSC"
        Me.ComboBox3VPETTSC.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETTSC.TabIndex = 293
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.Location = New System.Drawing.Point(280, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 294
        Me.Label23.Text = "Subcliente"
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.Label24)
        Me.Panel12.Controls.Add(Me.Label25)
        Me.Panel12.Controls.Add(Me.Label11VPETTSC)
        Me.Panel12.Controls.Add(Me.Label27)
        Me.Panel12.Controls.Add(Me.Label13VPETTSC)
        Me.Panel12.Controls.Add(Me.Label15VPETTSC)
        Me.Panel12.Location = New System.Drawing.Point(1124, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(147, 56)
        Me.Panel12.TabIndex = 261
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 35)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 16)
        Me.Label24.TabIndex = 107
        Me.Label24.Text = "Sin trabajador"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 16)
        Me.Label25.TabIndex = 99
        Me.Label25.Text = "Totales"
        '
        'Label11VPETTSC
        '
        Me.Label11VPETTSC.AutoSize = True
        Me.Label11VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11VPETTSC.Location = New System.Drawing.Point(100, -1)
        Me.Label11VPETTSC.Name = "Label11VPETTSC"
        Me.Label11VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label11VPETTSC.TabIndex = 100
        Me.Label11VPETTSC.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(87, 16)
        Me.Label27.TabIndex = 101
        Me.Label27.Text = "Con trabajador"
        '
        'Label13VPETTSC
        '
        Me.Label13VPETTSC.AutoSize = True
        Me.Label13VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13VPETTSC.Location = New System.Drawing.Point(100, 17)
        Me.Label13VPETTSC.Name = "Label13VPETTSC"
        Me.Label13VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label13VPETTSC.TabIndex = 102
        Me.Label13VPETTSC.Text = "0"
        '
        'Label15VPETTSC
        '
        Me.Label15VPETTSC.AutoSize = True
        Me.Label15VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15VPETTSC.Location = New System.Drawing.Point(100, 35)
        Me.Label15VPETTSC.Name = "Label15VPETTSC"
        Me.Label15VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label15VPETTSC.TabIndex = 105
        Me.Label15VPETTSC.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(110, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(61, 13)
        Me.Label28.TabIndex = 256
        Me.Label28.Text = "Delegación"
        '
        'ComboBox2VPETTSC
        '
        Me.ComboBox2VPETTSC.FormattingEnabled = True
        Me.ComboBox2VPETTSC.Location = New System.Drawing.Point(113, 22)
        Me.ComboBox2VPETTSC.Name = "ComboBox2VPETTSC"
        Me.ComboBox2VPETTSC.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETTSC.TabIndex = 252
        Me.ComboBox2VPETTSC.Text = "Madrid"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(12, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 13)
        Me.Label29.TabIndex = 253
        Me.Label29.Text = "Empresa"
        '
        'ComboBox4VPETTSC
        '
        Me.ComboBox4VPETTSC.FormattingEnabled = True
        Me.ComboBox4VPETTSC.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox4VPETTSC.Location = New System.Drawing.Point(13, 22)
        Me.ComboBox4VPETTSC.Name = "ComboBox4VPETTSC"
        Me.ComboBox4VPETTSC.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETTSC.TabIndex = 251
        Me.ComboBox4VPETTSC.Text = "ETT"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(578, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 13)
        Me.Label30.TabIndex = 246
        Me.Label30.Text = "Trabajador"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(47, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(39, 13)
        Me.Label31.TabIndex = 241
        Me.Label31.Text = "Cliente"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(318, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 240
        Me.Label32.Text = "Hasta"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(230, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 13)
        Me.Label33.TabIndex = 239
        Me.Label33.Text = "Desde"
        '
        'TextBox8VPETTSC
        '
        Me.TextBox8VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTSC.Location = New System.Drawing.Point(51, 62)
        Me.TextBox8VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTSC.Name = "TextBox8VPETTSC"
        Me.TextBox8VPETTSC.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTSC.TabIndex = 238
        '
        'TextBox11VPETTSC
        '
        Me.TextBox11VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTSC.Location = New System.Drawing.Point(12, 62)
        Me.TextBox11VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTSC.Name = "TextBox11VPETTSC"
        Me.TextBox11VPETTSC.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTSC.TabIndex = 237
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.ayuda
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(1240, 65)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(31, 34)
        Me.PictureBox1.TabIndex = 148
        Me.PictureBox1.TabStop = False
        '
        'TextBox1VPETTSC
        '
        Me.TextBox1VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTSC.Location = New System.Drawing.Point(536, 62)
        Me.TextBox1VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTSC.Name = "TextBox1VPETTSC"
        Me.TextBox1VPETTSC.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTSC.TabIndex = 93
        '
        'TextBox2VPETTSC
        '
        Me.TextBox2VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTSC.Location = New System.Drawing.Point(581, 62)
        Me.TextBox2VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTSC.Name = "TextBox2VPETTSC"
        Me.TextBox2VPETTSC.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETTSC.TabIndex = 94
        '
        'DateTimePicker1VPETTSC
        '
        Me.DateTimePicker1VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSC.Location = New System.Drawing.Point(233, 22)
        Me.DateTimePicker1VPETTSC.Name = "DateTimePicker1VPETTSC"
        Me.DateTimePicker1VPETTSC.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSC.TabIndex = 68
        '
        'DateTimePicker2VPETTSC
        '
        Me.DateTimePicker2VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSC.Location = New System.Drawing.Point(321, 22)
        Me.DateTimePicker2VPETTSC.Name = "DateTimePicker2VPETTSC"
        Me.DateTimePicker2VPETTSC.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSC.TabIndex = 69
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(48, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 264
        Me.Label19.Text = "Label5"
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(3, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(13, 576)
        Me.Panel13.TabIndex = 304
        '
        'TabPageVP
        '
        Me.TabPageVP.Controls.Add(Me.ListBox1VPETT)
        Me.TabPageVP.Controls.Add(Me.ListBox3VPETT)
        Me.TabPageVP.Controls.Add(Me.DataGridView1VPETT)
        Me.TabPageVP.Controls.Add(Me.Panel2)
        Me.TabPageVP.Controls.Add(Me.Panel1)
        Me.TabPageVP.Controls.Add(Me.Panel3)
        Me.TabPageVP.Controls.Add(Me.Panel5)
        Me.TabPageVP.Location = New System.Drawing.Point(4, 25)
        Me.TabPageVP.Name = "TabPageVP"
        Me.TabPageVP.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageVP.Size = New System.Drawing.Size(1287, 582)
        Me.TabPageVP.TabIndex = 0
        Me.TabPageVP.Text = " Ver Peticiones"
        Me.TabPageVP.UseVisualStyleBackColor = True
        '
        'ListBox1VPETT
        '
        Me.ListBox1VPETT.FormattingEnabled = True
        Me.ListBox1VPETT.Location = New System.Drawing.Point(597, 84)
        Me.ListBox1VPETT.Name = "ListBox1VPETT"
        Me.ListBox1VPETT.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETT.TabIndex = 314
        Me.ListBox1VPETT.Visible = False
        '
        'ListBox3VPETT
        '
        Me.ListBox3VPETT.FormattingEnabled = True
        Me.ListBox3VPETT.Location = New System.Drawing.Point(67, 85)
        Me.ListBox3VPETT.Name = "ListBox3VPETT"
        Me.ListBox3VPETT.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETT.TabIndex = 314
        Me.ListBox3VPETT.Visible = False
        '
        'DataGridView1VPETT
        '
        Me.DataGridView1VPETT.AllowUserToAddRows = False
        Me.DataGridView1VPETT.AllowUserToDeleteRows = False
        Me.DataGridView1VPETT.AllowUserToOrderColumns = True
        Me.DataGridView1VPETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETT.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETT.Location = New System.Drawing.Point(16, 119)
        Me.DataGridView1VPETT.Name = "DataGridView1VPETT"
        Me.DataGridView1VPETT.ReadOnly = True
        Me.DataGridView1VPETT.RowHeadersWidth = 20
        Me.DataGridView1VPETT.Size = New System.Drawing.Size(1255, 425)
        Me.DataGridView1VPETT.TabIndex = 314
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Button1VPETT)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2RNPESC2)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1RNPESC2)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.CheckBox6VPETT)
        Me.Panel2.Controls.Add(Me.CheckBox4VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2VPETT)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox6VPETT)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox8VPETT)
        Me.Panel2.Controls.Add(Me.TextBox11VPETT)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.TextBox1VPETT)
        Me.Panel2.Controls.Add(Me.TextBox2VPETT)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPETT)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPETT)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(16, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1255, 116)
        Me.Panel2.TabIndex = 296
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(984, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 312
        Me.Label3.Text = "Hasta"
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(1116, 81)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(99, 32)
        Me.Button1VPETT.TabIndex = 84
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(922, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 311
        Me.Label7.Text = "Desde"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(839, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 310
        Me.Label8.Text = "Hora Entrada"
        '
        'MaskedTextBox2RNPESC2
        '
        Me.MaskedTextBox2RNPESC2.Location = New System.Drawing.Point(975, 89)
        Me.MaskedTextBox2RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC2.Mask = "00:00"
        Me.MaskedTextBox2RNPESC2.Name = "MaskedTextBox2RNPESC2"
        Me.MaskedTextBox2RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC2.TabIndex = 305
        Me.MaskedTextBox2RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC2.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPESC2
        '
        Me.MaskedTextBox1RNPESC2.Location = New System.Drawing.Point(915, 89)
        Me.MaskedTextBox1RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC2.Mask = "00:00"
        Me.MaskedTextBox1RNPESC2.Name = "MaskedTextBox1RNPESC2"
        Me.MaskedTextBox1RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC2.TabIndex = 304
        Me.MaskedTextBox1RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC2.ValidatingType = GetType(Date)
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.CheckBox2VPETT2)
        Me.Panel7.Controls.Add(Me.CheckBox1VPETT2)
        Me.Panel7.Controls.Add(Me.Button2VPETT)
        Me.Panel7.Location = New System.Drawing.Point(1035, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(182, 75)
        Me.Panel7.TabIndex = 303
        '
        'CheckBox2VPETT2
        '
        Me.CheckBox2VPETT2.AutoSize = True
        Me.CheckBox2VPETT2.Location = New System.Drawing.Point(9, 21)
        Me.CheckBox2VPETT2.Name = "CheckBox2VPETT2"
        Me.CheckBox2VPETT2.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox2VPETT2.TabIndex = 307
        Me.CheckBox2VPETT2.Text = "Cambiar solo el dia"
        Me.CheckBox2VPETT2.UseVisualStyleBackColor = True
        '
        'CheckBox1VPETT2
        '
        Me.CheckBox1VPETT2.AutoSize = True
        Me.CheckBox1VPETT2.Location = New System.Drawing.Point(9, 5)
        Me.CheckBox1VPETT2.Name = "CheckBox1VPETT2"
        Me.CheckBox1VPETT2.Size = New System.Drawing.Size(171, 17)
        Me.CheckBox1VPETT2.TabIndex = 306
        Me.CheckBox1VPETT2.Text = "Cambiar horario de un contrato"
        Me.CheckBox1VPETT2.UseVisualStyleBackColor = True
        '
        'Button2VPETT
        '
        Me.Button2VPETT.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button2VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2VPETT.FlatAppearance.BorderSize = 0
        Me.Button2VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2VPETT.Location = New System.Drawing.Point(9, 44)
        Me.Button2VPETT.Name = "Button2VPETT"
        Me.Button2VPETT.Size = New System.Drawing.Size(147, 23)
        Me.Button2VPETT.TabIndex = 305
        Me.Button2VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox6VPETT
        '
        Me.CheckBox6VPETT.AutoSize = True
        Me.CheckBox6VPETT.Location = New System.Drawing.Point(365, 42)
        Me.CheckBox6VPETT.Name = "CheckBox6VPETT"
        Me.CheckBox6VPETT.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox6VPETT.TabIndex = 265
        Me.CheckBox6VPETT.Text = "Guardia"
        Me.CheckBox6VPETT.UseVisualStyleBackColor = True
        Me.CheckBox6VPETT.Visible = False
        '
        'CheckBox4VPETT
        '
        Me.CheckBox4VPETT.AutoSize = True
        Me.CheckBox4VPETT.Checked = True
        Me.CheckBox4VPETT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4VPETT.Location = New System.Drawing.Point(321, 25)
        Me.CheckBox4VPETT.Name = "CheckBox4VPETT"
        Me.CheckBox4VPETT.Size = New System.Drawing.Size(127, 17)
        Me.CheckBox4VPETT.TabIndex = 268
        Me.CheckBox4VPETT.Text = "Ignorar departamento"
        Me.CheckBox4VPETT.UseVisualStyleBackColor = True
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(283, 62)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETT.TabIndex = 293
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(280, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 294
        Me.Label5.Text = "Subcliente"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBox1VPETT)
        Me.Panel6.Controls.Add(Me.CheckBox3VPETT)
        Me.Panel6.Controls.Add(Me.CheckBox2VPETT)
        Me.Panel6.Location = New System.Drawing.Point(689, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(187, 56)
        Me.Panel6.TabIndex = 262
        '
        'CheckBox1VPETT
        '
        Me.CheckBox1VPETT.AutoSize = True
        Me.CheckBox1VPETT.Location = New System.Drawing.Point(3, 36)
        Me.CheckBox1VPETT.Name = "CheckBox1VPETT"
        Me.CheckBox1VPETT.Size = New System.Drawing.Size(127, 17)
        Me.CheckBox1VPETT.TabIndex = 267
        Me.CheckBox1VPETT.Text = "Ver solo los contratos"
        Me.CheckBox1VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox3VPETT
        '
        Me.CheckBox3VPETT.AutoSize = True
        Me.CheckBox3VPETT.Location = New System.Drawing.Point(3, 2)
        Me.CheckBox3VPETT.Name = "CheckBox3VPETT"
        Me.CheckBox3VPETT.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox3VPETT.TabIndex = 75
        Me.CheckBox3VPETT.Text = "Ver solo las presencias"
        Me.CheckBox3VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox2VPETT
        '
        Me.CheckBox2VPETT.AutoSize = True
        Me.CheckBox2VPETT.Location = New System.Drawing.Point(3, 19)
        Me.CheckBox2VPETT.Name = "CheckBox2VPETT"
        Me.CheckBox2VPETT.Size = New System.Drawing.Size(173, 17)
        Me.CheckBox2VPETT.TabIndex = 73
        Me.CheckBox2VPETT.Text = "Ver solo presencias pendientes"
        Me.CheckBox2VPETT.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11VPETT)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label13VPETT)
        Me.Panel4.Controls.Add(Me.Label15VPETT)
        Me.Panel4.Location = New System.Drawing.Point(882, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(147, 56)
        Me.Panel4.TabIndex = 261
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 16)
        Me.Label16.TabIndex = 107
        Me.Label16.Text = "Sin Confirmar"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Totales"
        '
        'Label11VPETT
        '
        Me.Label11VPETT.AutoSize = True
        Me.Label11VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11VPETT.Location = New System.Drawing.Point(87, -1)
        Me.Label11VPETT.Name = "Label11VPETT"
        Me.Label11VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label11VPETT.TabIndex = 100
        Me.Label11VPETT.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 16)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "Confirmadas"
        '
        'Label13VPETT
        '
        Me.Label13VPETT.AutoSize = True
        Me.Label13VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13VPETT.Location = New System.Drawing.Point(87, 17)
        Me.Label13VPETT.Name = "Label13VPETT"
        Me.Label13VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label13VPETT.TabIndex = 102
        Me.Label13VPETT.Text = "0"
        '
        'Label15VPETT
        '
        Me.Label15VPETT.AutoSize = True
        Me.Label15VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15VPETT.Location = New System.Drawing.Point(87, 35)
        Me.Label15VPETT.Name = "Label15VPETT"
        Me.Label15VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label15VPETT.TabIndex = 105
        Me.Label15VPETT.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(222, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(74, 13)
        Me.Label26.TabIndex = 258
        Me.Label26.Text = "Departamento"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(110, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 256
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2VPETT
        '
        Me.ComboBox2VPETT.FormattingEnabled = True
        Me.ComboBox2VPETT.Location = New System.Drawing.Point(113, 22)
        Me.ComboBox2VPETT.Name = "ComboBox2VPETT"
        Me.ComboBox2VPETT.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETT.TabIndex = 252
        Me.ComboBox2VPETT.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4VPETT
        '
        Me.ComboBox4VPETT.FormattingEnabled = True
        Me.ComboBox4VPETT.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox4VPETT.Location = New System.Drawing.Point(13, 22)
        Me.ComboBox4VPETT.Name = "ComboBox4VPETT"
        Me.ComboBox4VPETT.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETT.TabIndex = 251
        Me.ComboBox4VPETT.Text = "ETT"
        '
        'ComboBox6VPETT
        '
        Me.ComboBox6VPETT.FormattingEnabled = True
        Me.ComboBox6VPETT.Items.AddRange(New Object() {"PisosETT", "Pisis NH", "PisosPP", "PisosAD"})
        Me.ComboBox6VPETT.Location = New System.Drawing.Point(225, 22)
        Me.ComboBox6VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6VPETT.Name = "ComboBox6VPETT"
        Me.ComboBox6VPETT.Size = New System.Drawing.Size(90, 21)
        Me.ComboBox6VPETT.TabIndex = 249
        Me.ComboBox6VPETT.Text = "PisosETT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(578, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 246
        Me.Label4.Text = "Trabajador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 241
        Me.Label2.Text = "Cliente"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(533, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(445, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'TextBox8VPETT
        '
        Me.TextBox8VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETT.Location = New System.Drawing.Point(51, 62)
        Me.TextBox8VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETT.Name = "TextBox8VPETT"
        Me.TextBox8VPETT.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETT.TabIndex = 238
        '
        'TextBox11VPETT
        '
        Me.TextBox11VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETT.Location = New System.Drawing.Point(12, 62)
        Me.TextBox11VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETT.Name = "TextBox11VPETT"
        Me.TextBox11VPETT.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETT.TabIndex = 237
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.ayuda
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(642, 8)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(41, 48)
        Me.PictureBox5.TabIndex = 148
        Me.PictureBox5.TabStop = False
        '
        'TextBox1VPETT
        '
        Me.TextBox1VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETT.Location = New System.Drawing.Point(536, 62)
        Me.TextBox1VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETT.Name = "TextBox1VPETT"
        Me.TextBox1VPETT.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETT.TabIndex = 93
        '
        'TextBox2VPETT
        '
        Me.TextBox2VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETT.Location = New System.Drawing.Point(581, 62)
        Me.TextBox2VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETT.Name = "TextBox2VPETT"
        Me.TextBox2VPETT.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETT.TabIndex = 94
        '
        'DateTimePicker1VPETT
        '
        Me.DateTimePicker1VPETT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETT.Location = New System.Drawing.Point(448, 24)
        Me.DateTimePicker1VPETT.Name = "DateTimePicker1VPETT"
        Me.DateTimePicker1VPETT.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETT.TabIndex = 68
        '
        'DateTimePicker2VPETT
        '
        Me.DateTimePicker2VPETT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETT.Location = New System.Drawing.Point(536, 24)
        Me.DateTimePicker2VPETT.Name = "DateTimePicker2VPETT"
        Me.DateTimePicker2VPETT.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETT.TabIndex = 69
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(48, 66)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 264
        Me.LabelCliente.Text = "Label5"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(16, 544)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1255, 35)
        Me.Panel1.TabIndex = 299
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Ver peticiones ETT"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 576)
        Me.Panel3.TabIndex = 297
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1271, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 576)
        Me.Panel5.TabIndex = 298
        '
        'GestionPeticiones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1295, 611)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GestionPeticiones"
        Me.Text = "Gestion de Peticiones"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4VP.ResumeLayout(False)
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.TabPage3VP.ResumeLayout(False)
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        CType(Me.PictureBox2RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2VP.ResumeLayout(False)
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageVP.ResumeLayout(False)
        CType(Me.DataGridView1VPETT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
