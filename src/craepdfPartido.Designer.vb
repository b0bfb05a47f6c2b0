<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class craepdfPartido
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(craepdfPartido))
        Me.btnGuardarPDF = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnAbrirPDF = New System.Windows.Forms.Button()
        Me.btnFiltrar = New System.Windows.Forms.Button()
        Me.btnCargar = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxnompaga = New System.Windows.Forms.CheckBox()
        Me.CheckBoxnomliqui = New System.Windows.Forms.CheckBox()
        Me.CheckBoxnomatras = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIRPF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNomina = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPDFTTI = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxPDFNomTra = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxPDFNIF = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CuantosLB = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblRuta = New System.Windows.Forms.Label()
        Me.DataGridViewVerPDF = New System.Windows.Forms.DataGridView()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxPeriodo = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridViewVerPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGuardarPDF
        '
        Me.btnGuardarPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarPDF.Location = New System.Drawing.Point(1032, 145)
        Me.btnGuardarPDF.Name = "btnGuardarPDF"
        Me.btnGuardarPDF.Size = New System.Drawing.Size(165, 33)
        Me.btnGuardarPDF.TabIndex = 0
        Me.btnGuardarPDF.Text = "Enviar a Calvolio"
        Me.btnGuardarPDF.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "SaveFileDialog1"
        '
        'btnAbrirPDF
        '
        Me.btnAbrirPDF.Location = New System.Drawing.Point(12, 116)
        Me.btnAbrirPDF.Name = "btnAbrirPDF"
        Me.btnAbrirPDF.Size = New System.Drawing.Size(173, 33)
        Me.btnAbrirPDF.TabIndex = 2
        Me.btnAbrirPDF.Text = "Seleccionar archivos completos"
        Me.btnAbrirPDF.UseVisualStyleBackColor = True
        '
        'btnFiltrar
        '
        Me.btnFiltrar.Location = New System.Drawing.Point(50, 60)
        Me.btnFiltrar.Name = "btnFiltrar"
        Me.btnFiltrar.Size = New System.Drawing.Size(173, 33)
        Me.btnFiltrar.TabIndex = 3
        Me.btnFiltrar.Text = "Extraer archivos individuales"
        Me.btnFiltrar.UseVisualStyleBackColor = True
        '
        'btnCargar
        '
        Me.btnCargar.Location = New System.Drawing.Point(815, 147)
        Me.btnCargar.Name = "btnCargar"
        Me.btnCargar.Size = New System.Drawing.Size(173, 28)
        Me.btnCargar.TabIndex = 4
        Me.btnCargar.Text = "Ver archivos para enviar"
        Me.btnCargar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(369, 31)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "GESTIÓN ARCHIVOS PDF"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(387, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(410, 24)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Crea PDFs individuales de un PDF general"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.TextBoxPeriodo)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxPDFNIF)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.btnFiltrar)
        Me.Panel2.Location = New System.Drawing.Point(203, 88)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(576, 135)
        Me.Panel2.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.CheckBoxnompaga)
        Me.Panel3.Controls.Add(Me.CheckBoxnomliqui)
        Me.Panel3.Controls.Add(Me.CheckBoxnomatras)
        Me.Panel3.Controls.Add(Me.CheckBoxIRPF)
        Me.Panel3.Controls.Add(Me.CheckBoxNomina)
        Me.Panel3.Controls.Add(Me.CheckBoxPDFTTI)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.CheckBoxPDFNomTra)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(285, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(287, 131)
        Me.Panel3.TabIndex = 6
        '
        'CheckBoxnompaga
        '
        Me.CheckBoxnompaga.AutoSize = True
        Me.CheckBoxnompaga.Location = New System.Drawing.Point(119, 95)
        Me.CheckBoxnompaga.Name = "CheckBoxnompaga"
        Me.CheckBoxnompaga.Size = New System.Drawing.Size(116, 17)
        Me.CheckBoxnompaga.TabIndex = 19
        Me.CheckBoxnompaga.Text = "Nomina Paga extra"
        Me.CheckBoxnompaga.UseVisualStyleBackColor = True
        '
        'CheckBoxnomliqui
        '
        Me.CheckBoxnomliqui.AutoSize = True
        Me.CheckBoxnomliqui.Location = New System.Drawing.Point(119, 77)
        Me.CheckBoxnomliqui.Name = "CheckBoxnomliqui"
        Me.CheckBoxnomliqui.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxnomliqui.TabIndex = 18
        Me.CheckBoxnomliqui.Text = "Nomina Liquidación"
        Me.CheckBoxnomliqui.UseVisualStyleBackColor = True
        '
        'CheckBoxnomatras
        '
        Me.CheckBoxnomatras.AutoSize = True
        Me.CheckBoxnomatras.Location = New System.Drawing.Point(17, 95)
        Me.CheckBoxnomatras.Name = "CheckBoxnomatras"
        Me.CheckBoxnomatras.Size = New System.Drawing.Size(100, 17)
        Me.CheckBoxnomatras.TabIndex = 17
        Me.CheckBoxnomatras.Text = "Nomina Atrasos"
        Me.CheckBoxnomatras.UseVisualStyleBackColor = True
        '
        'CheckBoxIRPF
        '
        Me.CheckBoxIRPF.AutoSize = True
        Me.CheckBoxIRPF.Location = New System.Drawing.Point(17, 113)
        Me.CheckBoxIRPF.Name = "CheckBoxIRPF"
        Me.CheckBoxIRPF.Size = New System.Drawing.Size(50, 17)
        Me.CheckBoxIRPF.TabIndex = 16
        Me.CheckBoxIRPF.Text = "IRPF"
        Me.CheckBoxIRPF.UseVisualStyleBackColor = True
        '
        'CheckBoxNomina
        '
        Me.CheckBoxNomina.AutoSize = True
        Me.CheckBoxNomina.Location = New System.Drawing.Point(17, 77)
        Me.CheckBoxNomina.Name = "CheckBoxNomina"
        Me.CheckBoxNomina.Size = New System.Drawing.Size(96, 17)
        Me.CheckBoxNomina.TabIndex = 15
        Me.CheckBoxNomina.Text = "Nomina normal"
        Me.CheckBoxNomina.UseVisualStyleBackColor = True
        '
        'CheckBoxPDFTTI
        '
        Me.CheckBoxPDFTTI.AutoSize = True
        Me.CheckBoxPDFTTI.Location = New System.Drawing.Point(17, 41)
        Me.CheckBoxPDFTTI.Name = "CheckBoxPDFTTI"
        Me.CheckBoxPDFTTI.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxPDFTTI.TabIndex = 14
        Me.CheckBoxPDFTTI.Text = "Nº SYDANIA"
        Me.CheckBoxPDFTTI.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(205, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Campos para añadir al nombre del archivo"
        '
        'CheckBoxPDFNomTra
        '
        Me.CheckBoxPDFNomTra.AutoSize = True
        Me.CheckBoxPDFNomTra.Location = New System.Drawing.Point(17, 25)
        Me.CheckBoxPDFNomTra.Name = "CheckBoxPDFNomTra"
        Me.CheckBoxPDFNomTra.Size = New System.Drawing.Size(113, 17)
        Me.CheckBoxPDFNomTra.TabIndex = 12
        Me.CheckBoxPDFNomTra.Text = "Nombre trabajador"
        Me.CheckBoxPDFNomTra.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(222, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Nombre archivo salida (Ejem. Nomina o IRPF)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Buscar un solo NIF (En blanco todos)"
        '
        'TextBoxPDFNIF
        '
        Me.TextBoxPDFNIF.Location = New System.Drawing.Point(76, 21)
        Me.TextBoxPDFNIF.Name = "TextBoxPDFNIF"
        Me.TextBoxPDFNIF.Size = New System.Drawing.Size(122, 20)
        Me.TextBoxPDFNIF.TabIndex = 4
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(16, 23)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(43, 17)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "NIF"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(289, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(397, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "La estructura base del archivo de salida es empresa-centro-NIF mas lo que pongas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(179, 20)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Archivo a seleccionar"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(365, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(256, 20)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Selección archivos individuales"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(847, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 20)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "para enviar"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(811, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(173, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Muestra los archivos"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(815, 181)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox4.TabIndex = 15
        Me.CheckBox4.Text = "Requiere firma del trabajador"
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(815, 203)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox5.TabIndex = 20
        Me.CheckBox5.Text = "Vinculante para trabajar"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.CuantosLB)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.btnAbrirPDF)
        Me.Panel5.Controls.Add(Me.CheckBox5)
        Me.Panel5.Controls.Add(Me.btnCargar)
        Me.Panel5.Controls.Add(Me.CheckBox4)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.btnGuardarPDF)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1209, 247)
        Me.Panel5.TabIndex = 21
        '
        'CuantosLB
        '
        Me.CuantosLB.AutoSize = True
        Me.CuantosLB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CuantosLB.Location = New System.Drawing.Point(1121, 221)
        Me.CuantosLB.Name = "CuantosLB"
        Me.CuantosLB.Size = New System.Drawing.Size(19, 20)
        Me.CuantosLB.TabIndex = 26
        Me.CuantosLB.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 155)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(109, 13)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "El nombre del archivo"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 223)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(161, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "ejemplo 010001nombreficero.pdf"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 206)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "2 cifras y el centro 4, "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 189)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(201, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "y centro al principio, la forma es empresa "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 172)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(188, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "tiene que tener el formato de empresa "
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.DataGridViewVerPDF)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 247)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1209, 634)
        Me.Panel1.TabIndex = 22
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ProgressBar1)
        Me.Panel4.Controls.Add(Me.lblRuta)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 603)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1209, 31)
        Me.Panel4.TabIndex = 8
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(876, 9)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(321, 17)
        Me.ProgressBar1.TabIndex = 2
        '
        'lblRuta
        '
        Me.lblRuta.AutoSize = True
        Me.lblRuta.Location = New System.Drawing.Point(15, 9)
        Me.lblRuta.Name = "lblRuta"
        Me.lblRuta.Size = New System.Drawing.Size(10, 13)
        Me.lblRuta.TabIndex = 1
        Me.lblRuta.Text = "-"
        '
        'DataGridViewVerPDF
        '
        Me.DataGridViewVerPDF.AllowUserToAddRows = False
        Me.DataGridViewVerPDF.AllowUserToDeleteRows = False
        Me.DataGridViewVerPDF.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewVerPDF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewVerPDF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewVerPDF.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewVerPDF.Name = "DataGridViewVerPDF"
        Me.DataGridViewVerPDF.ReadOnly = True
        Me.DataGridViewVerPDF.Size = New System.Drawing.Size(1209, 634)
        Me.DataGridViewVerPDF.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(47, 94)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(133, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Fecha (mes y año 012024)"
        '
        'TextBoxPeriodo
        '
        Me.TextBoxPeriodo.Location = New System.Drawing.Point(50, 110)
        Me.TextBoxPeriodo.Name = "TextBoxPeriodo"
        Me.TextBoxPeriodo.Size = New System.Drawing.Size(67, 20)
        Me.TextBoxPeriodo.TabIndex = 7
        '
        'craepdfPartido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1209, 881)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "craepdfPartido"
        Me.Text = "Crear PDF"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridViewVerPDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnGuardarPDF As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As OpenFileDialog
    Friend WithEvents btnAbrirPDF As Button
    Friend WithEvents btnFiltrar As Button
    Friend WithEvents btnCargar As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxPDFTTI As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CheckBoxPDFNomTra As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxPDFNIF As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblRuta As Label
    Friend WithEvents DataGridViewVerPDF As DataGridView
    Friend WithEvents CheckBoxIRPF As CheckBox
    Friend WithEvents CheckBoxNomina As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents CuantosLB As Label
    Friend WithEvents CheckBoxnompaga As CheckBox
    Friend WithEvents CheckBoxnomliqui As CheckBox
    Friend WithEvents CheckBoxnomatras As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBoxPeriodo As TextBox
End Class
