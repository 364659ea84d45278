Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdBrowserTabUpCompany As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tpACTRemote As System.Windows.Forms.TabPage
    Friend WithEvents gbACTRemoteHost As System.Windows.Forms.GroupBox
    Friend WithEvents chTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents chURL As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbACTRemotePort As System.Windows.Forms.GroupBox
    Friend WithEvents gbCurrentURL As System.Windows.Forms.GroupBox
    Friend WithEvents txtACTRemoteHost As System.Windows.Forms.TextBox
    Friend WithEvents optACTRemoteConnectionStandard As System.Windows.Forms.RadioButton
    Friend WithEvents txtACTRemotePort As System.Windows.Forms.TextBox
    Friend WithEvents lblPortInfo As System.Windows.Forms.Label
    Friend WithEvents optACTRemoteConnectionCustom As System.Windows.Forms.RadioButton

End Class
