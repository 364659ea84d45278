Namespace Configuration
Partial Class FormConfiguration
    Inherits System.Windows.Forms.Form

    Friend WithEvents txbSpeedDialDescription9 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialNumber9 As System.Windows.Forms.TextBox
    Friend WithEvents lbSpeedDial9 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription8 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialNumber8 As System.Windows.Forms.TextBox
    Friend WithEvents lbSpeedDial8 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription7 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialNumber7 As System.Windows.Forms.TextBox
    Friend WithEvents lbSpeedDial7 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription0 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialNumber0 As System.Windows.Forms.TextBox
    Friend WithEvents lbSpeedDialel0 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialNumber5 As System.Windows.Forms.TextBox
    Friend WithEvents lbPhonenumber As System.Windows.Forms.Label
    Friend WithEvents lbDescription As System.Windows.Forms.Label
    Friend WithEvents cmdShowTAPIInfos As System.Windows.Forms.Button
    Friend WithEvents ckPopupShowInACTAutomatic As System.Windows.Forms.CheckBox
    Friend WithEvents ckPopupClickAnswerDropCall As System.Windows.Forms.CheckBox
    Friend WithEvents ckUseOwnDialSettings As System.Windows.Forms.CheckBox
    Friend WithEvents txbDialPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lbDialPrefix As System.Windows.Forms.Label
End Class
End Namespace
