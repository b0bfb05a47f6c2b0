Partial Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label7cant As Label
    Friend WithEvents PictureBox1guatm As PictureBox
    Friend WithEvents DataGridViewRPNPTM As DataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBox1Libre As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ptm As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxcatVPETT As CheckBox
    Friend WithEvents ComboBoxcatVPETTpt As ComboBox
    Friend WithEvents CheckBox3ptm As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox2ptm As CheckBox
    Friend WithEvents CheckBox1stra As CheckBox
    Friend WithEvents Label4pt As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3pt As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents TextBox1ptm As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2IA As CheckBox
    Friend WithEvents CheckBox2vr As CheckBox
    Friend WithEvents LabelPTDEL As Label
    Friend WithEvents ComboBox2NPIpt As ComboBox
    Friend WithEvents Button4 As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4VPETTSC As ComboBox
End Class
