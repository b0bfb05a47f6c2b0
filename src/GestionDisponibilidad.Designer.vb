<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestionDisponibilidad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestionDisponibilidad))
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1Disp = New System.Windows.Forms.CheckBox()
        Me.CheckBox2Disp = New System.Windows.Forms.CheckBox()
        Me.CheckBox3Disp = New System.Windows.Forms.CheckBox()
        Me.CheckBox4Disp = New System.Windows.Forms.CheckBox()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.CheckBox5Disp = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.AnnuallyBoldedDates = New Date() {New Date(2022, 2, 1, 0, 0, 0, 0), New Date(2022, 2, 2, 0, 0, 0, 0), New Date(2022, 2, 13, 0, 0, 0, 0)}
        Me.MonthCalendar1.BoldedDates = New Date() {New Date(2022, 2, 4, 0, 0, 0, 0)}
        Me.MonthCalendar1.Location = New System.Drawing.Point(56, 85)
        Me.MonthCalendar1.MaxDate = New Date(2025, 12, 31, 0, 0, 0, 0)
        Me.MonthCalendar1.MaxSelectionCount = 31
        Me.MonthCalendar1.MinDate = New Date(2022, 1, 1, 0, 0, 0, 0)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(40, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 29)
        Me.Label4.TabIndex = 122
        Me.Label4.Text = "Control disponibilidad"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(530, 114)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 27)
        Me.Button1.TabIndex = 123
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(530, 167)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(51, 27)
        Me.Button2.TabIndex = 124
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(422, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 29)
        Me.Label1.TabIndex = 125
        Me.Label1.Text = "Control disponibilidad"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(422, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(273, 29)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "Control disponibilidad"
        '
        'CheckBox1Disp
        '
        Me.CheckBox1Disp.AutoSize = True
        Me.CheckBox1Disp.Location = New System.Drawing.Point(293, 110)
        Me.CheckBox1Disp.Name = "CheckBox1Disp"
        Me.CheckBox1Disp.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox1Disp.TabIndex = 127
        Me.CheckBox1Disp.Text = "Desayunos"
        Me.CheckBox1Disp.UseVisualStyleBackColor = True
        '
        'CheckBox2Disp
        '
        Me.CheckBox2Disp.AutoSize = True
        Me.CheckBox2Disp.Location = New System.Drawing.Point(293, 133)
        Me.CheckBox2Disp.Name = "CheckBox2Disp"
        Me.CheckBox2Disp.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox2Disp.TabIndex = 128
        Me.CheckBox2Disp.Text = "Comidas"
        Me.CheckBox2Disp.UseVisualStyleBackColor = True
        '
        'CheckBox3Disp
        '
        Me.CheckBox3Disp.AutoSize = True
        Me.CheckBox3Disp.Location = New System.Drawing.Point(293, 156)
        Me.CheckBox3Disp.Name = "CheckBox3Disp"
        Me.CheckBox3Disp.Size = New System.Drawing.Size(56, 17)
        Me.CheckBox3Disp.TabIndex = 129
        Me.CheckBox3Disp.Text = "Cenas"
        Me.CheckBox3Disp.UseVisualStyleBackColor = True
        '
        'CheckBox4Disp
        '
        Me.CheckBox4Disp.AutoSize = True
        Me.CheckBox4Disp.Location = New System.Drawing.Point(293, 179)
        Me.CheckBox4Disp.Name = "CheckBox4Disp"
        Me.CheckBox4Disp.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox4Disp.TabIndex = 130
        Me.CheckBox4Disp.Text = "Todo el día"
        Me.CheckBox4Disp.UseVisualStyleBackColor = True
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(628, 113)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1vp.TabIndex = 300
        Me.PictureBox1vp.TabStop = False
        '
        'CheckBox5Disp
        '
        Me.CheckBox5Disp.AutoSize = True
        Me.CheckBox5Disp.Location = New System.Drawing.Point(293, 202)
        Me.CheckBox5Disp.Name = "CheckBox5Disp"
        Me.CheckBox5Disp.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox5Disp.TabIndex = 301
        Me.CheckBox5Disp.Text = "No puede"
        Me.CheckBox5Disp.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(372, 202)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(456, 305)
        Me.DataGridView1.TabIndex = 302
        '
        'GestionDisponibilidad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(852, 519)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.CheckBox5Disp)
        Me.Controls.Add(Me.PictureBox1vp)
        Me.Controls.Add(Me.CheckBox4Disp)
        Me.Controls.Add(Me.CheckBox3Disp)
        Me.Controls.Add(Me.CheckBox2Disp)
        Me.Controls.Add(Me.CheckBox1Disp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GestionDisponibilidad"
        Me.Text = "GestionDisponibilidad"
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MonthCalendar1 As MonthCalendar
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBox1Disp As CheckBox
    Friend WithEvents CheckBox2Disp As CheckBox
    Friend WithEvents CheckBox3Disp As CheckBox
    Friend WithEvents CheckBox4Disp As CheckBox
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents CheckBox5Disp As CheckBox
    Friend WithEvents DataGridView1 As DataGridView
End Class
