Partial Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox4CCLI As CheckBox
    Friend WithEvents CheckBox1CCLI As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox7CCLI As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents CheckBox6CCLI As CheckBox
    Friend WithEvents CheckBox5CCLI As CheckBox
    Friend WithEvents PictureBox2CCLI As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ComboBox5CCLI As ComboBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents CheckBox2CCLI As CheckBox
    Friend WithEvents DataGridVPCUA As DataGridView
    Friend WithEvents ProgressBar1CCLI As ProgressBar
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3CCLI As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2CCLI As ComboBox
    Friend WithEvents ComboBox1CCLI As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox10CCLI As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label16totales As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents ComboBoxCuCentro As ComboBox
End Class
