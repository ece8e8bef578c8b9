Partial Class frmCompanyPerson
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cmbCJobGroup As System.Windows.Forms.ComboBox
    Friend WithEvents btnCJobGroup As System.Windows.Forms.Button
    Friend WithEvents cmbCJobGroupCd As System.Windows.Forms.ComboBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblM As System.Windows.Forms.Label
    Friend WithEvents g7 As System.Windows.Forms.GroupBox
    Friend WithEvents tTel10 As System.Windows.Forms.TextBox
    Friend WithEvents tTel9 As System.Windows.Forms.TextBox
    Friend WithEvents tTel8 As System.Windows.Forms.TextBox
    Friend WithEvents tTel7 As System.Windows.Forms.TextBox
    Friend WithEvents tTel6 As System.Windows.Forms.TextBox
    Friend WithEvents tTel5 As System.Windows.Forms.TextBox
    Friend WithEvents tTel4 As System.Windows.Forms.TextBox
    Friend WithEvents tTel3 As System.Windows.Forms.TextBox
    Friend WithEvents tTel2 As System.Windows.Forms.TextBox
    Friend WithEvents tTel1 As System.Windows.Forms.TextBox
    Friend WithEvents rbC As System.Windows.Forms.RadioButton
    Friend WithEvents rbP As System.Windows.Forms.RadioButton
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtPFName As System.Windows.Forms.TextBox
    Friend WithEvents cmbPJobTitleCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPJobTitle As System.Windows.Forms.ComboBox
    Friend WithEvents btnPJobTitle As System.Windows.Forms.Button
    Friend WithEvents btnCity As System.Windows.Forms.Button
    Friend WithEvents cmbCityCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCity As System.Windows.Forms.ComboBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents img1 As System.Windows.Forms.ImageList
    Friend WithEvents lblCId As System.Windows.Forms.Label
    Friend WithEvents cmbCCd As System.Windows.Forms.ComboBox
    Friend WithEvents myComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExort As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents chkComplate As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearchCP As System.Windows.Forms.Button
    Friend WithEvents cmbUserCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUser As System.Windows.Forms.ComboBox
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
