Partial Class PuntearETT
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PuntearETT))
        Me.DataGridViewPunteoETT = New System.Windows.Forms.DataGridView()
        Me.DataGridViewPunteoETT2 = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1mov = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ProgressBar1PETT = New System.Windows.Forms.ProgressBar()
        Me.DataGridView3PETT = New System.Windows.Forms.DataGridView()
        Me.DNI2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SYDANIA2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TRABAJADOR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HORAS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPD2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CONTRATO2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDCAT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CATEGORIA2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FECHAI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FECHAF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HNOR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCOMP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRIMA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NOC14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NOC03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empresa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.centro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NOC26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LETRACONT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TIPOSALARIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCON2B = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView2PETT = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SYDANIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TRABAJADOR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FECHA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CONTRATO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HTRA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCON = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EXCESO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.N1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.N2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CAT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DNI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.E = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Categoria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Letra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HTTI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.emp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.N3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SALARIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COMPLEMENTARIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCON2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridView1PETT = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox3DC = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox8DC = New System.Windows.Forms.TextBox()
        Me.TextBox11DC = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1PETT = New System.Windows.Forms.PictureBox()
        Me.ComboBox5PETT = New System.Windows.Forms.ComboBox()
        Me.ComboBox7PETT = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2PETT = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DataGridPETT2 = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DataGridViewPunteoETT2b = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridPETT1 = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridView1facE = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBoxacf = New System.Windows.Forms.PictureBox()
        Me.DataGridViewpisfac1 = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridViewPunteoETT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewPunteoETT2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3PETT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2PETT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1PETT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1PETT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridPETT2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridViewPunteoETT2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridPETT1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1facE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBoxacf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewpisfac1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewPunteoETT
        '
        Me.DataGridViewPunteoETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPunteoETT.Location = New System.Drawing.Point(742, 8)
        Me.DataGridViewPunteoETT.Name = "DataGridViewPunteoETT"
        Me.DataGridViewPunteoETT.Size = New System.Drawing.Size(32, 22)
        Me.DataGridViewPunteoETT.TabIndex = 283
        Me.DataGridViewPunteoETT.Visible = False
        '
        'DataGridViewPunteoETT2
        '
        Me.DataGridViewPunteoETT2.AllowUserToAddRows = False
        Me.DataGridViewPunteoETT2.AllowUserToDeleteRows = False
        Me.DataGridViewPunteoETT2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPunteoETT2.Location = New System.Drawing.Point(711, 5)
        Me.DataGridViewPunteoETT2.Name = "DataGridViewPunteoETT2"
        Me.DataGridViewPunteoETT2.ReadOnly = True
        Me.DataGridViewPunteoETT2.Size = New System.Drawing.Size(25, 17)
        Me.DataGridViewPunteoETT2.TabIndex = 288
        Me.DataGridViewPunteoETT2.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 86)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 549)
        Me.Panel3.TabIndex = 286
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1mov)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ProgressBar1PETT)
        Me.Panel1.Controls.Add(Me.DataGridView3PETT)
        Me.Panel1.Controls.Add(Me.DataGridView2PETT)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.DataGridView1PETT)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 635)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1203, 62)
        Me.Panel1.TabIndex = 285
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(1103, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 295
        Me.Label4.Text = "Cantidad"
        '
        'TextBox1mov
        '
        Me.TextBox1mov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1mov.Location = New System.Drawing.Point(1106, 25)
        Me.TextBox1mov.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1mov.Name = "TextBox1mov"
        Me.TextBox1mov.Size = New System.Drawing.Size(85, 20)
        Me.TextBox1mov.TabIndex = 294
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(984, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1.TabIndex = 283
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(469, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 277
        Me.Label11.Text = "0"
        Me.Label11.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(147, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Punteo ETT"
        '
        'ProgressBar1PETT
        '
        Me.ProgressBar1PETT.Location = New System.Drawing.Point(264, 25)
        Me.ProgressBar1PETT.Name = "ProgressBar1PETT"
        Me.ProgressBar1PETT.Size = New System.Drawing.Size(369, 23)
        Me.ProgressBar1PETT.TabIndex = 121
        '
        'DataGridView3PETT
        '
        Me.DataGridView3PETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3PETT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DNI2, Me.SYDANIA2, Me.TRABAJADOR2, Me.HORAS, Me.CPD2, Me.CONTRATO2, Me.IDCAT, Me.CATEGORIA2, Me.FECHAI, Me.FECHAF, Me.HNOR, Me.HCOMP, Me.PRIMA, Me.NOC14, Me.NOC03, Me.empresa, Me.centro, Me.NOC26, Me.IDres, Me.LETRACONT, Me.TIPOSALARIO, Me.HCON2B})
        Me.DataGridView3PETT.Location = New System.Drawing.Point(213, 10)
        Me.DataGridView3PETT.Name = "DataGridView3PETT"
        Me.DataGridView3PETT.Size = New System.Drawing.Size(23, 20)
        Me.DataGridView3PETT.TabIndex = 282
        Me.DataGridView3PETT.Visible = False
        '
        'DNI2
        '
        Me.DNI2.HeaderText = "DNI"
        Me.DNI2.Name = "DNI2"
        '
        'SYDANIA2
        '
        Me.SYDANIA2.HeaderText = "TT1"
        Me.SYDANIA2.Name = "SYDANIA2"
        '
        'TRABAJADOR2
        '
        Me.TRABAJADOR2.HeaderText = "TRABAJADOR"
        Me.TRABAJADOR2.Name = "TRABAJADOR2"
        '
        'HORAS
        '
        Me.HORAS.HeaderText = "HORAS"
        Me.HORAS.Name = "HORAS"
        '
        'CPD2
        '
        Me.CPD2.HeaderText = "CPD"
        Me.CPD2.Name = "CPD2"
        '
        'CONTRATO2
        '
        Me.CONTRATO2.HeaderText = "CONTRATO"
        Me.CONTRATO2.Name = "CONTRATO2"
        '
        'IDCAT
        '
        Me.IDCAT.HeaderText = "IDCAT"
        Me.IDCAT.Name = "IDCAT"
        '
        'CATEGORIA2
        '
        Me.CATEGORIA2.HeaderText = "CATEGORIA"
        Me.CATEGORIA2.Name = "CATEGORIA2"
        '
        'FECHAI
        '
        Me.FECHAI.HeaderText = "FECHAI"
        Me.FECHAI.Name = "FECHAI"
        '
        'FECHAF
        '
        Me.FECHAF.HeaderText = "FECHAF"
        Me.FECHAF.Name = "FECHAF"
        '
        'HNOR
        '
        Me.HNOR.HeaderText = "HNOR"
        Me.HNOR.Name = "HNOR"
        '
        'HCOMP
        '
        Me.HCOMP.HeaderText = "HCOMP"
        Me.HCOMP.Name = "HCOMP"
        '
        'PRIMA
        '
        Me.PRIMA.HeaderText = "PRIMA"
        Me.PRIMA.Name = "PRIMA"
        '
        'NOC14
        '
        Me.NOC14.HeaderText = "NOC14"
        Me.NOC14.Name = "NOC14"
        '
        'NOC03
        '
        Me.NOC03.HeaderText = "NOC03"
        Me.NOC03.Name = "NOC03"
        '
        'empresa
        '
        Me.empresa.HeaderText = "empresa"
        Me.empresa.Name = "empresa"
        '
        'centro
        '
        Me.centro.HeaderText = "centro"
        Me.centro.Name = "centro"
        '
        'NOC26
        '
        Me.NOC26.HeaderText = "NOC26"
        Me.NOC26.Name = "NOC26"
        '
        'IDres
        '
        Me.IDres.HeaderText = "ID"
        Me.IDres.Name = "IDres"
        '
        'LETRACONT
        '
        Me.LETRACONT.HeaderText = "LETRACONT"
        Me.LETRACONT.Name = "LETRACONT"
        '
        'TIPOSALARIO
        '
        Me.TIPOSALARIO.HeaderText = "TIPOSALARIO"
        Me.TIPOSALARIO.Name = "TIPOSALARIO"
        '
        'HCON2B
        '
        Me.HCON2B.HeaderText = "HCON2"
        Me.HCON2B.Name = "HCON2B"
        '
        'DataGridView2PETT
        '
        Me.DataGridView2PETT.AllowUserToAddRows = False
        Me.DataGridView2PETT.AllowUserToDeleteRows = False
        Me.DataGridView2PETT.BackgroundColor = System.Drawing.Color.Honeydew
        Me.DataGridView2PETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2PETT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.SYDANIA, Me.TRABAJADOR, Me.FECHA, Me.CONTRATO, Me.CPD, Me.HTRA, Me.HCON, Me.EXCESO, Me.HCM, Me.N1, Me.N2, Me.HC, Me.PRI, Me.CAT, Me.DNI, Me.Cliente, Me.E, Me.C, Me.Categoria, Me.FechaFin, Me.Letra, Me.HTTI, Me.emp, Me.cent, Me.N3, Me.SALARIO, Me.COMPLEMENTARIA, Me.HCON2})
        Me.DataGridView2PETT.Location = New System.Drawing.Point(182, 9)
        Me.DataGridView2PETT.Name = "DataGridView2PETT"
        Me.DataGridView2PETT.ReadOnly = True
        Me.DataGridView2PETT.RowHeadersWidth = 5
        Me.DataGridView2PETT.Size = New System.Drawing.Size(25, 21)
        Me.DataGridView2PETT.TabIndex = 281
        Me.DataGridView2PETT.Visible = False
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'SYDANIA
        '
        Me.SYDANIA.HeaderText = "SYDANIA"
        Me.SYDANIA.Name = "SYDANIA"
        Me.SYDANIA.ReadOnly = True
        '
        'TRABAJADOR
        '
        Me.TRABAJADOR.HeaderText = "TRABAJADOR"
        Me.TRABAJADOR.Name = "TRABAJADOR"
        Me.TRABAJADOR.ReadOnly = True
        '
        'FECHA
        '
        Me.FECHA.HeaderText = "FECHA"
        Me.FECHA.Name = "FECHA"
        Me.FECHA.ReadOnly = True
        '
        'CONTRATO
        '
        Me.CONTRATO.HeaderText = "CONTRATO"
        Me.CONTRATO.Name = "CONTRATO"
        Me.CONTRATO.ReadOnly = True
        '
        'CPD
        '
        Me.CPD.HeaderText = "CPD"
        Me.CPD.Name = "CPD"
        Me.CPD.ReadOnly = True
        '
        'HTRA
        '
        Me.HTRA.HeaderText = "HTRA"
        Me.HTRA.Name = "HTRA"
        Me.HTRA.ReadOnly = True
        '
        'HCON
        '
        Me.HCON.HeaderText = "HCON"
        Me.HCON.Name = "HCON"
        Me.HCON.ReadOnly = True
        '
        'EXCESO
        '
        Me.EXCESO.HeaderText = "EXCESO"
        Me.EXCESO.Name = "EXCESO"
        Me.EXCESO.ReadOnly = True
        '
        'HCM
        '
        Me.HCM.HeaderText = "HCM"
        Me.HCM.Name = "HCM"
        Me.HCM.ReadOnly = True
        '
        'N1
        '
        Me.N1.HeaderText = "N1"
        Me.N1.Name = "N1"
        Me.N1.ReadOnly = True
        '
        'N2
        '
        Me.N2.HeaderText = "N2"
        Me.N2.Name = "N2"
        Me.N2.ReadOnly = True
        '
        'HC
        '
        Me.HC.HeaderText = "HC"
        Me.HC.Name = "HC"
        Me.HC.ReadOnly = True
        '
        'PRI
        '
        Me.PRI.HeaderText = "PRI"
        Me.PRI.Name = "PRI"
        Me.PRI.ReadOnly = True
        '
        'CAT
        '
        Me.CAT.HeaderText = "CAT"
        Me.CAT.Name = "CAT"
        Me.CAT.ReadOnly = True
        '
        'DNI
        '
        Me.DNI.HeaderText = "DNI"
        Me.DNI.Name = "DNI"
        Me.DNI.ReadOnly = True
        '
        'Cliente
        '
        Me.Cliente.HeaderText = "Cliente"
        Me.Cliente.Name = "Cliente"
        Me.Cliente.ReadOnly = True
        '
        'E
        '
        Me.E.HeaderText = "E"
        Me.E.Name = "E"
        Me.E.ReadOnly = True
        '
        'C
        '
        Me.C.HeaderText = "C"
        Me.C.Name = "C"
        Me.C.ReadOnly = True
        '
        'Categoria
        '
        Me.Categoria.HeaderText = "Categoria"
        Me.Categoria.Name = "Categoria"
        Me.Categoria.ReadOnly = True
        '
        'FechaFin
        '
        Me.FechaFin.HeaderText = "FechaFin"
        Me.FechaFin.Name = "FechaFin"
        Me.FechaFin.ReadOnly = True
        '
        'Letra
        '
        Me.Letra.HeaderText = "Letra"
        Me.Letra.Name = "Letra"
        Me.Letra.ReadOnly = True
        '
        'HTTI
        '
        Me.HTTI.HeaderText = "HTTI"
        Me.HTTI.Name = "HTTI"
        Me.HTTI.ReadOnly = True
        '
        'emp
        '
        Me.emp.HeaderText = "empresa"
        Me.emp.Name = "emp"
        Me.emp.ReadOnly = True
        '
        'cent
        '
        Me.cent.HeaderText = "centro"
        Me.cent.Name = "cent"
        Me.cent.ReadOnly = True
        '
        'N3
        '
        Me.N3.HeaderText = "N3"
        Me.N3.Name = "N3"
        Me.N3.ReadOnly = True
        '
        'SALARIO
        '
        Me.SALARIO.HeaderText = "SALARIO"
        Me.SALARIO.Name = "SALARIO"
        Me.SALARIO.ReadOnly = True
        '
        'COMPLEMENTARIA
        '
        Me.COMPLEMENTARIA.HeaderText = "COMPLEMENTARIA"
        Me.COMPLEMENTARIA.Name = "COMPLEMENTARIA"
        Me.COMPLEMENTARIA.ReadOnly = True
        '
        'HCON2
        '
        Me.HCON2.HeaderText = "HCON2"
        Me.HCON2.Name = "HCON2"
        Me.HCON2.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(414, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Progreso"
        '
        'DataGridView1PETT
        '
        Me.DataGridView1PETT.AllowUserToAddRows = False
        Me.DataGridView1PETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1PETT.Location = New System.Drawing.Point(162, 12)
        Me.DataGridView1PETT.Name = "DataGridView1PETT"
        Me.DataGridView1PETT.Size = New System.Drawing.Size(14, 18)
        Me.DataGridView1PETT.TabIndex = 277
        Me.DataGridView1PETT.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.ListBox3DC)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.DataGridViewPunteoETT2)
        Me.Panel2.Controls.Add(Me.DataGridViewPunteoETT)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.TextBox8DC)
        Me.Panel2.Controls.Add(Me.TextBox11DC)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.PictureBox1PETT)
        Me.Panel2.Controls.Add(Me.ComboBox5PETT)
        Me.Panel2.Controls.Add(Me.ComboBox7PETT)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2PETT)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1203, 86)
        Me.Panel2.TabIndex = 284
        '
        'ListBox3DC
        '
        Me.ListBox3DC.FormattingEnabled = True
        Me.ListBox3DC.Location = New System.Drawing.Point(338, 46)
        Me.ListBox3DC.Name = "ListBox3DC"
        Me.ListBox3DC.Size = New System.Drawing.Size(216, 43)
        Me.ListBox3DC.TabIndex = 321
        Me.ListBox3DC.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(335, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 14)
        Me.Label2.TabIndex = 293
        Me.Label2.Text = "Cliente"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(9, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(205, 19)
        Me.Label12.TabIndex = 120
        Me.Label12.Text = "Presencias sin Confirmar"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(298, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 14)
        Me.Label16.TabIndex = 292
        Me.Label16.Text = "Cod"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(855, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 13)
        Me.Label8.TabIndex = 286
        Me.Label8.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(855, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 13)
        Me.Label9.TabIndex = 285
        Me.Label9.Text = "-"
        '
        'TextBox8DC
        '
        Me.TextBox8DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8DC.Location = New System.Drawing.Point(338, 26)
        Me.TextBox8DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8DC.Name = "TextBox8DC"
        Me.TextBox8DC.Size = New System.Drawing.Size(216, 20)
        Me.TextBox8DC.TabIndex = 291
        '
        'TextBox11DC
        '
        Me.TextBox11DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11DC.Location = New System.Drawing.Point(297, 26)
        Me.TextBox11DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11DC.Name = "TextBox11DC"
        Me.TextBox11DC.Size = New System.Drawing.Size(39, 20)
        Me.TextBox11DC.TabIndex = 290
        Me.TextBox11DC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(782, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 284
        Me.Label7.Text = "Procesando:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(783, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 283
        Me.Label6.Text = "Procesando:"
        '
        'PictureBox1PETT
        '
        Me.PictureBox1PETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1PETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1PETT.Location = New System.Drawing.Point(561, 26)
        Me.PictureBox1PETT.Name = "PictureBox1PETT"
        Me.PictureBox1PETT.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1PETT.TabIndex = 22
        Me.PictureBox1PETT.TabStop = False
        '
        'ComboBox5PETT
        '
        Me.ComboBox5PETT.FormattingEnabled = True
        Me.ComboBox5PETT.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027"})
        Me.ComboBox5PETT.Location = New System.Drawing.Point(242, 25)
        Me.ComboBox5PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5PETT.Name = "ComboBox5PETT"
        Me.ComboBox5PETT.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5PETT.TabIndex = 256
        Me.ComboBox5PETT.Text = "2026"
        '
        'ComboBox7PETT
        '
        Me.ComboBox7PETT.FormattingEnabled = True
        Me.ComboBox7PETT.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7PETT.Location = New System.Drawing.Point(129, 25)
        Me.ComboBox7PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7PETT.Name = "ComboBox7PETT"
        Me.ComboBox7PETT.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7PETT.TabIndex = 255
        Me.ComboBox7PETT.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(239, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 253
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(126, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 254
        Me.Label13.Text = "Mes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2PETT
        '
        Me.ComboBox2PETT.FormattingEnabled = True
        Me.ComboBox2PETT.Location = New System.Drawing.Point(19, 25)
        Me.ComboBox2PETT.Name = "ComboBox2PETT"
        Me.ComboBox2PETT.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2PETT.TabIndex = 182
        Me.ComboBox2PETT.Text = "Madrid"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(-1, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 19)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Presencias OK"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1190, 86)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 549)
        Me.Panel5.TabIndex = 312
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Location = New System.Drawing.Point(641, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(269, 19)
        Me.Label14.TabIndex = 289
        Me.Label14.Text = "Clientes punteados y bloqueados"
        '
        'DataGridPETT2
        '
        Me.DataGridPETT2.AllowUserToAddRows = False
        Me.DataGridPETT2.AllowUserToDeleteRows = False
        Me.DataGridPETT2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridPETT2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridPETT2.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridPETT2.EnableHeadersVisualStyles = False
        Me.DataGridPETT2.Location = New System.Drawing.Point(13, 86)
        Me.DataGridPETT2.Name = "DataGridPETT2"
        Me.DataGridPETT2.RowHeadersVisible = False
        Me.DataGridPETT2.RowHeadersWidth = 4
        Me.DataGridPETT2.Size = New System.Drawing.Size(1177, 132)
        Me.DataGridPETT2.TabIndex = 315
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.DataGridViewPunteoETT2b)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 218)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1177, 27)
        Me.Panel4.TabIndex = 316
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(966, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(166, 19)
        Me.Label17.TabIndex = 290
        Me.Label17.Text = "Clientes Facturados"
        '
        'DataGridViewPunteoETT2b
        '
        Me.DataGridViewPunteoETT2b.AllowUserToAddRows = False
        Me.DataGridViewPunteoETT2b.AllowUserToDeleteRows = False
        Me.DataGridViewPunteoETT2b.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPunteoETT2b.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36})
        Me.DataGridViewPunteoETT2b.Location = New System.Drawing.Point(418, 6)
        Me.DataGridViewPunteoETT2b.Name = "DataGridViewPunteoETT2b"
        Me.DataGridViewPunteoETT2b.ReadOnly = True
        Me.DataGridViewPunteoETT2b.Size = New System.Drawing.Size(10, 10)
        Me.DataGridViewPunteoETT2b.TabIndex = 289
        Me.DataGridViewPunteoETT2b.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "CONTRATO"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "IDTRABAJADOR"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "TRABAJADOR"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "FECHAINICIO"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "FECHAFIN"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "CPD"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ctcatepuesto"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "horascontratoSG"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "horascontratoSYDANIA"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "DiascontratoDelMes"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Horascontrato"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "horasrealcontratoSG"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "horasrealmesSG"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "totalh"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "exceso"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "extrapagado2"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "excesoReal"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "HCMaximo"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "N1"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "N2"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "HC"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "Pri"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "cthorasdia"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "idcategoria"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "DNI"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "IDCLIENTE"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "EMPRESA"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "CENTRO"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "categoria"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "LETRACONTRATO"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.HeaderText = "cthorassemana"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.HeaderText = "N3"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.HeaderText = "cttipsal"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.HeaderText = "ctcatepuesto"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.HeaderText = "COMPLEMENTARIA"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.HeaderText = "HORASCONTRATO2"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        '
        'DataGridPETT1
        '
        Me.DataGridPETT1.AllowUserToAddRows = False
        Me.DataGridPETT1.AllowUserToDeleteRows = False
        Me.DataGridPETT1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridPETT1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridPETT1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridPETT1.EnableHeadersVisualStyles = False
        Me.DataGridPETT1.Location = New System.Drawing.Point(13, 245)
        Me.DataGridPETT1.Name = "DataGridPETT1"
        Me.DataGridPETT1.RowHeadersVisible = False
        Me.DataGridPETT1.RowHeadersWidth = 4
        Me.DataGridPETT1.Size = New System.Drawing.Size(497, 390)
        Me.DataGridPETT1.TabIndex = 317
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.PictureBox4PREP)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(510, 245)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(88, 390)
        Me.Panel7.TabIndex = 318
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(0, 207)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 7
        Me.PictureBox4PREP.TabStop = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(0, 115)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 6
        Me.PictureBox3PREP.TabStop = False
        '
        'DataGridView1facE
        '
        Me.DataGridView1facE.AllowUserToAddRows = False
        Me.DataGridView1facE.AllowUserToDeleteRows = False
        Me.DataGridView1facE.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1facE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1facE.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView1facE.EnableHeadersVisualStyles = False
        Me.DataGridView1facE.Location = New System.Drawing.Point(983, 245)
        Me.DataGridView1facE.Name = "DataGridView1facE"
        Me.DataGridView1facE.RowHeadersVisible = False
        Me.DataGridView1facE.RowHeadersWidth = 4
        Me.DataGridView1facE.Size = New System.Drawing.Size(207, 390)
        Me.DataGridView1facE.TabIndex = 321
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.PictureBoxacf)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(940, 245)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(43, 390)
        Me.Panel6.TabIndex = 322
        '
        'PictureBoxacf
        '
        Me.PictureBoxacf.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBoxacf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxacf.Location = New System.Drawing.Point(0, 160)
        Me.PictureBoxacf.Name = "PictureBoxacf"
        Me.PictureBoxacf.Size = New System.Drawing.Size(43, 24)
        Me.PictureBoxacf.TabIndex = 8
        Me.PictureBoxacf.TabStop = False
        '
        'DataGridViewpisfac1
        '
        Me.DataGridViewpisfac1.AllowUserToAddRows = False
        Me.DataGridViewpisfac1.AllowUserToDeleteRows = False
        Me.DataGridViewpisfac1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewpisfac1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewpisfac1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewpisfac1.EnableHeadersVisualStyles = False
        Me.DataGridViewpisfac1.Location = New System.Drawing.Point(598, 245)
        Me.DataGridViewpisfac1.Name = "DataGridViewpisfac1"
        Me.DataGridViewpisfac1.RowHeadersVisible = False
        Me.DataGridViewpisfac1.RowHeadersWidth = 4
        Me.DataGridViewpisfac1.Size = New System.Drawing.Size(342, 390)
        Me.DataGridViewpisfac1.TabIndex = 323
        '
        'PuntearETT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1203, 697)
        Me.Controls.Add(Me.DataGridViewpisfac1)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridView1facE)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridPETT1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridPETT2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PuntearETT"
        Me.Text = "Puntear ETT"
        CType(Me.DataGridViewPunteoETT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewPunteoETT2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3PETT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2PETT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1PETT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1PETT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridPETT2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridViewPunteoETT2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridPETT1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1facE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBoxacf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewpisfac1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
