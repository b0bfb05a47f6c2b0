Partial Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxcatVPETT As CheckBox
    Friend WithEvents ComboBoxcatVPETTpt As ComboBox
    Friend WithEvents Label4pt As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3pt As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents TextBox1ptm As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents CheckBox1P4 As CheckBox
    Friend WithEvents CheckBox2P4 As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2IA As CheckBox
    Friend WithEvents CheckBox2vr As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox2NPIpt As ComboBox
End Class
