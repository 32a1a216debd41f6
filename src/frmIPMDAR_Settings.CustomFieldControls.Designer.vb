Partial Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbTaskField4_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txtTaskField8_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskField8_Name As System.Windows.Forms.TextBox
    Friend WithEvents cbTaskField8_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtTaskField3_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskField3_Name As System.Windows.Forms.TextBox
    Friend WithEvents cbTaskField3_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtTaskField7_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskField7_Name As System.Windows.Forms.TextBox
    Friend WithEvents cbTaskField7_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtTaskField2_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskField2_Name As System.Windows.Forms.TextBox
    Friend WithEvents cbTaskField2_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtTaskField6_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskField6_Name As System.Windows.Forms.TextBox
    Friend WithEvents cbTaskField6_Field As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tabpgCustProjFlds As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField10_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField10_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField5_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField5_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField9_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField9_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField4_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField4_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField8_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField8_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents txtProjField3_Comments As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField3_Name As System.Windows.Forms.TextBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
End Class
