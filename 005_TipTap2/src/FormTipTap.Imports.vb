Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management

Partial Public Class FormTipTap
    Inherits System.Windows.Forms.Form

End Class
