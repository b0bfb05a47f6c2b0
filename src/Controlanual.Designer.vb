<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Controlanual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Controlanual))
        Me.DataGridViewratiosa = New System.Windows.Forms.DataGridView()
        Me.PictureBox2CUPIS = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBoxrata = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxTTIrta = New System.Windows.Forms.TextBox()
        Me.TextBoxtrabrta = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxañocompleto = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1u = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxemprata = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panelmodca = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2PETTc = New System.Windows.Forms.ComboBox()
        Me.ComboBox7PETT = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox5PETT = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.DataGridViewratiosa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panelmodca.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewratiosa
        '
        Me.DataGridViewratiosa.AllowUserToAddRows = False
        Me.DataGridViewratiosa.AllowUserToDeleteRows = False
        Me.DataGridViewratiosa.AllowUserToOrderColumns = True
        Me.DataGridViewratiosa.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewratiosa.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewratiosa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewratiosa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewratiosa.EnableHeadersVisualStyles = False
        Me.DataGridViewratiosa.Location = New System.Drawing.Point(13, 99)
        Me.DataGridViewratiosa.Name = "DataGridViewratiosa"
        Me.DataGridViewratiosa.RowHeadersWidth = 25
        Me.DataGridViewratiosa.Size = New System.Drawing.Size(1464, 512)
        Me.DataGridViewratiosa.TabIndex = 294
        '
        'PictureBox2CUPIS
        '
        Me.PictureBox2CUPIS.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPIS.Location = New System.Drawing.Point(3, 25)
        Me.PictureBox2CUPIS.Name = "PictureBox2CUPIS"
        Me.PictureBox2CUPIS.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPIS.TabIndex = 351
        Me.PictureBox2CUPIS.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(630, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 362
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBoxrata
        '
        Me.ListBoxrata.FormattingEnabled = True
        Me.ListBoxrata.Location = New System.Drawing.Point(419, 40)
        Me.ListBoxrata.Name = "ListBoxrata"
        Me.ListBoxrata.Size = New System.Drawing.Size(205, 56)
        Me.ListBoxrata.TabIndex = 361
        Me.ListBoxrata.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(416, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 360
        Me.Label4.Text = "Trabajador"
        '
        'TextBoxTTIrta
        '
        Me.TextBoxTTIrta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxTTIrta.Location = New System.Drawing.Point(374, 21)
        Me.TextBoxTTIrta.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxTTIrta.Name = "TextBoxTTIrta"
        Me.TextBoxTTIrta.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxTTIrta.TabIndex = 5
        '
        'TextBoxtrabrta
        '
        Me.TextBoxtrabrta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtrabrta.Location = New System.Drawing.Point(419, 21)
        Me.TextBoxtrabrta.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtrabrta.Name = "TextBoxtrabrta"
        Me.TextBoxtrabrta.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxtrabrta.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 99)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 512)
        Me.Panel3.TabIndex = 291
        '
        'CheckBoxañocompleto
        '
        Me.CheckBoxañocompleto.AutoSize = True
        Me.CheckBoxañocompleto.Location = New System.Drawing.Point(283, 25)
        Me.CheckBoxañocompleto.Name = "CheckBoxañocompleto"
        Me.CheckBoxañocompleto.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxañocompleto.TabIndex = 4
        Me.CheckBoxañocompleto.Text = "Año completo"
        Me.CheckBoxañocompleto.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox2CUPIS)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1421, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(69, 99)
        Me.Panel4.TabIndex = 353
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(141, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(254, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control trabajadores"
        '
        'Button1u
        '
        Me.Button1u.BackColor = System.Drawing.Color.Transparent
        Me.Button1u.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1u.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1u.FlatAppearance.BorderSize = 0
        Me.Button1u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1u.Location = New System.Drawing.Point(630, 52)
        Me.Button1u.Name = "Button1u"
        Me.Button1u.Size = New System.Drawing.Size(100, 35)
        Me.Button1u.TabIndex = 84
        Me.Button1u.UseVisualStyleBackColor = False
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
        'ComboBoxemprata
        '
        Me.ComboBoxemprata.FormattingEnabled = True
        Me.ComboBoxemprata.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR", "HORECA"})
        Me.ComboBoxemprata.Location = New System.Drawing.Point(13, 22)
        Me.ComboBoxemprata.Name = "ComboBoxemprata"
        Me.ComboBoxemprata.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxemprata.TabIndex = 0
        Me.ComboBoxemprata.Text = "ETT"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1477, 99)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 512)
        Me.Panel5.TabIndex = 292
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panelmodca)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 611)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1490, 55)
        Me.Panel1.TabIndex = 293
        '
        'Panelmodca
        '
        Me.Panelmodca.Controls.Add(Me.Label21)
        Me.Panelmodca.Controls.Add(Me.Label20)
        Me.Panelmodca.Controls.Add(Me.TextBox2)
        Me.Panelmodca.Controls.Add(Me.Label19)
        Me.Panelmodca.Controls.Add(Me.TextBox1)
        Me.Panelmodca.Controls.Add(Me.Button2)
        Me.Panelmodca.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panelmodca.Location = New System.Drawing.Point(0, 0)
        Me.Panelmodca.Name = "Panelmodca"
        Me.Panelmodca.Size = New System.Drawing.Size(772, 55)
        Me.Panelmodca.TabIndex = 371
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label21.Location = New System.Drawing.Point(370, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(265, 19)
        Me.Label21.TabIndex = 370
        Me.Label21.Text = "Nungun trabajador seleccionado"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(198, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 13)
        Me.Label20.TabIndex = 372
        Me.Label20.Text = "Dias pendientes"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(287, 16)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(44, 20)
        Me.TextBox2.TabIndex = 373
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(27, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(99, 13)
        Me.Label19.TabIndex = 370
        Me.Label19.Text = "Dias libres pagados"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(132, 16)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1.TabIndex = 371
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(657, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 370
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBox2PETTc)
        Me.Panel2.Controls.Add(Me.ComboBox7PETT)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.ComboBox5PETT)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.ListBoxrata)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxTTIrta)
        Me.Panel2.Controls.Add(Me.TextBoxtrabrta)
        Me.Panel2.Controls.Add(Me.CheckBoxañocompleto)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1u)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBoxemprata)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1490, 99)
        Me.Panel2.TabIndex = 290
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.Label22)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Location = New System.Drawing.Point(765, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(564, 87)
        Me.Panel6.TabIndex = 369
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.Location = New System.Drawing.Point(389, 71)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(107, 13)
        Me.Label24.TabIndex = 378
        Me.Label24.Text = "LF= LIBRE FESTIVO"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.Location = New System.Drawing.Point(193, 71)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(148, 13)
        Me.Label23.TabIndex = 377
        Me.Label23.Text = "NOC= HORAS NOCTURNAS"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.Location = New System.Drawing.Point(5, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 13)
        Me.Label22.TabIndex = 376
        Me.Label22.Text = "SAN = SANCIÓN"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.Location = New System.Drawing.Point(389, 55)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(174, 13)
        Me.Label18.TabIndex = 375
        Me.Label18.Text = "DOM= DOMINGOS TRABAJADOS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(389, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(165, 13)
        Me.Label16.TabIndex = 374
        Me.Label16.Text = "FES = FESTIVOS TRABAJADOS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(389, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 13)
        Me.Label15.TabIndex = 373
        Me.Label15.Text = "VAC = VACACIONES"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.Location = New System.Drawing.Point(389, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(164, 13)
        Me.Label14.TabIndex = 372
        Me.Label14.Text = "AUJ = AUSENCIA JUSTIFICADA"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(193, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(187, 13)
        Me.Label12.TabIndex = 371
        Me.Label12.Text = "AUS = AUSENCIAS SIN JUSTIFICAR"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(193, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 13)
        Me.Label11.TabIndex = 370
        Me.Label11.Text = "AP = ASUNTOS PROPIOS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(193, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 13)
        Me.Label9.TabIndex = 369
        Me.Label9.Text = "BJ = BAJA MEDICA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(193, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 13)
        Me.Label8.TabIndex = 368
        Me.Label8.Text = "LIB = DIAS LIBRES"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(5, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(175, 13)
        Me.Label7.TabIndex = 367
        Me.Label7.Text = "DET = DIAS DEBERIA TRABAJAR"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(5, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 13)
        Me.Label6.TabIndex = 366
        Me.Label6.Text = "TRA2 = DIAS TOTALES + VARIOS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(5, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 13)
        Me.Label5.TabIndex = 365
        Me.Label5.Text = "TRA = DIAS TRABAJADOS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(5, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 364
        Me.Label3.Text = "DTO = DIAS TOTALES"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 368
        Me.Label2.Text = "Delegación"
        '
        'ComboBox2PETTc
        '
        Me.ComboBox2PETTc.FormattingEnabled = True
        Me.ComboBox2PETTc.Location = New System.Drawing.Point(15, 63)
        Me.ComboBox2PETTc.Name = "ComboBox2PETTc"
        Me.ComboBox2PETTc.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2PETTc.TabIndex = 1
        Me.ComboBox2PETTc.Text = "Madrid"
        '
        'ComboBox7PETT
        '
        Me.ComboBox7PETT.FormattingEnabled = True
        Me.ComboBox7PETT.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7PETT.Location = New System.Drawing.Point(115, 22)
        Me.ComboBox7PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7PETT.Name = "ComboBox7PETT"
        Me.ComboBox7PETT.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7PETT.TabIndex = 2
        Me.ComboBox7PETT.Text = "ENERO"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(112, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 365
        Me.Label13.Text = "Mes"
        '
        'ComboBox5PETT
        '
        Me.ComboBox5PETT.FormattingEnabled = True
        Me.ComboBox5PETT.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5PETT.Location = New System.Drawing.Point(228, 22)
        Me.ComboBox5PETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5PETT.Name = "ComboBox5PETT"
        Me.ComboBox5PETT.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5PETT.TabIndex = 3
        Me.ComboBox5PETT.Text = "2024"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(225, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 363
        Me.Label10.Text = "Año"
        '
        'Controlanual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1490, 666)
        Me.Controls.Add(Me.DataGridViewratiosa)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Controlanual"
        Me.Text = "Control total trabajadores"
        CType(Me.DataGridViewratiosa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panelmodca.ResumeLayout(False)
        Me.Panelmodca.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewratiosa As DataGridView
    Friend WithEvents PictureBox2CUPIS As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ListBoxrata As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxTTIrta As TextBox
    Friend WithEvents TextBoxtrabrta As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxañocompleto As CheckBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1u As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxemprata As ComboBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ComboBox5PETT As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox7PETT As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox2PETTc As ComboBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Panelmodca As Panel
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label24 As Label
End Class
