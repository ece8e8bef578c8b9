Partial Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkService As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nDiscount As System.Windows.Forms.NumericUpDown
    Friend WithEvents nGTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkWeb As System.Windows.Forms.CheckBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents lblPath As System.Windows.Forms.Label
End Class
