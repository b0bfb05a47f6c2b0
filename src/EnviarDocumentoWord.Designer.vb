<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnviarDocumentoWord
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnviarDocumentoWord))
        Me.TreeViewDW = New System.Windows.Forms.TreeView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxWEStruc = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonEnviarBD = New System.Windows.Forms.Button()
        Me.DateTimePickerDW = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ListBoxDW = New System.Windows.Forms.ListBox()
        Me.TextBoxTTIDW = New System.Windows.Forms.TextBox()
        Me.TextBoxTraDW = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxEmpDW = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowserDW = New System.Windows.Forms.WebBrowser()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelDocSel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeViewDW
        '
        Me.TreeViewDW.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewDW.Location = New System.Drawing.Point(11, 214)
        Me.TreeViewDW.Name = "TreeViewDW"
        Me.TreeViewDW.Size = New System.Drawing.Size(500, 439)
        Me.TreeViewDW.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.CheckBoxWEStruc)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.ButtonEnviarBD)
        Me.Panel5.Controls.Add(Me.DateTimePickerDW)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.ListBoxDW)
        Me.Panel5.Controls.Add(Me.TextBoxTTIDW)
        Me.Panel5.Controls.Add(Me.TextBoxTraDW)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.ComboBoxEmpDW)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.txtSearch)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.TreeViewDW)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(528, 753)
        Me.Panel5.TabIndex = 3
        '
        'CheckBoxWEStruc
        '
        Me.CheckBoxWEStruc.AutoSize = True
        Me.CheckBoxWEStruc.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxWEStruc.Location = New System.Drawing.Point(306, 50)
        Me.CheckBoxWEStruc.Name = "CheckBoxWEStruc"
        Me.CheckBoxWEStruc.Size = New System.Drawing.Size(93, 20)
        Me.CheckBoxWEStruc.TabIndex = 436
        Me.CheckBoxWEStruc.Text = "Estructura"
        Me.CheckBoxWEStruc.UseVisualStyleBackColor = True
        Me.CheckBoxWEStruc.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(13, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 435
        Me.Label6.Text = "Filtro"
        '
        'ButtonEnviarBD
        '
        Me.ButtonEnviarBD.BackColor = System.Drawing.Color.Transparent
        Me.ButtonEnviarBD.BackgroundImage = My.Resources.Resources.BTNLARGOEnvAPP
        Me.ButtonEnviarBD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonEnviarBD.FlatAppearance.BorderSize = 0
        Me.ButtonEnviarBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEnviarBD.Location = New System.Drawing.Point(3, 698)
        Me.ButtonEnviarBD.Name = "ButtonEnviarBD"
        Me.ButtonEnviarBD.Size = New System.Drawing.Size(180, 43)
        Me.ButtonEnviarBD.TabIndex = 434
        Me.ButtonEnviarBD.UseVisualStyleBackColor = False
        '
        'DateTimePickerDW
        '
        Me.DateTimePickerDW.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDW.Location = New System.Drawing.Point(16, 124)
        Me.DateTimePickerDW.Name = "DateTimePickerDW"
        Me.DateTimePickerDW.Size = New System.Drawing.Size(87, 20)
        Me.DateTimePickerDW.TabIndex = 433
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(13, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 432
        Me.Label4.Text = "Fecha"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(189, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 431
        Me.Label5.Text = "Trabajador"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(448, 71)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 20)
        Me.Button3.TabIndex = 426
        Me.Button3.Text = "Limpiar"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ListBoxDW
        '
        Me.ListBoxDW.FormattingEnabled = True
        Me.ListBoxDW.Location = New System.Drawing.Point(192, 90)
        Me.ListBoxDW.Name = "ListBoxDW"
        Me.ListBoxDW.Size = New System.Drawing.Size(250, 69)
        Me.ListBoxDW.TabIndex = 430
        Me.ListBoxDW.Visible = False
        '
        'TextBoxTTIDW
        '
        Me.TextBoxTTIDW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxTTIDW.Location = New System.Drawing.Point(147, 71)
        Me.TextBoxTTIDW.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxTTIDW.Name = "TextBoxTTIDW"
        Me.TextBoxTTIDW.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxTTIDW.TabIndex = 427
        '
        'TextBoxTraDW
        '
        Me.TextBoxTraDW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxTraDW.Location = New System.Drawing.Point(192, 71)
        Me.TextBoxTraDW.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxTraDW.Name = "TextBoxTraDW"
        Me.TextBoxTraDW.Size = New System.Drawing.Size(250, 20)
        Me.TextBoxTraDW.TabIndex = 428
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(8, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 401
        Me.Label3.Text = "Empresa"
        '
        'ComboBoxEmpDW
        '
        Me.ComboBoxEmpDW.FormattingEnabled = True
        Me.ComboBoxEmpDW.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA", "EDUCA"})
        Me.ComboBoxEmpDW.Location = New System.Drawing.Point(11, 71)
        Me.ComboBoxEmpDW.Name = "ComboBoxEmpDW"
        Me.ComboBoxEmpDW.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxEmpDW.TabIndex = 399
        Me.ComboBoxEmpDW.Text = "ETT"
        '
        'Button2
        '
        Me.Button2.BackgroundImage = My.Resources.Resources.cancelarB
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Location = New System.Drawing.Point(399, 182)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 31)
        Me.Button2.TabIndex = 374
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.buscar2
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(306, 182)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 31)
        Me.Button1.TabIndex = 373
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(16, 188)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(273, 20)
        Me.txtSearch.TabIndex = 372
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(7, 656)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 29)
        Me.Label2.TabIndex = 371
        Me.Label2.Text = "Seleccionar Documento"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.WebBrowserDW)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(528, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(947, 753)
        Me.Panel1.TabIndex = 4
        '
        'WebBrowserDW
        '
        Me.WebBrowserDW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserDW.Location = New System.Drawing.Point(0, 71)
        Me.WebBrowserDW.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserDW.Name = "WebBrowserDW"
        Me.WebBrowserDW.Size = New System.Drawing.Size(937, 670)
        Me.WebBrowserDW.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 741)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(937, 12)
        Me.Panel4.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(937, 71)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 682)
        Me.Panel3.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelDocSel)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(947, 71)
        Me.Panel2.TabIndex = 0
        '
        'LabelDocSel
        '
        Me.LabelDocSel.AutoSize = True
        Me.LabelDocSel.BackColor = System.Drawing.Color.Transparent
        Me.LabelDocSel.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDocSel.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabelDocSel.Location = New System.Drawing.Point(4, 38)
        Me.LabelDocSel.Name = "LabelDocSel"
        Me.LabelDocSel.Size = New System.Drawing.Size(0, 23)
        Me.LabelDocSel.TabIndex = 370
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(308, 29)
        Me.Label1.TabIndex = 369
        Me.Label1.Text = "Documento seleccionado"
        '
        'EnviarDocumentoWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1505, 753)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EnviarDocumentoWord"
        Me.Text = "Enviar Documento Word"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeViewDW As TreeView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents WebBrowserDW As WebBrowser
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LabelDocSel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxEmpDW As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents ListBoxDW As ListBox
    Friend WithEvents TextBoxTTIDW As TextBox
    Friend WithEvents TextBoxTraDW As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents DateTimePickerDW As DateTimePicker
    Friend WithEvents ButtonEnviarBD As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBoxWEStruc As CheckBox
End Class
