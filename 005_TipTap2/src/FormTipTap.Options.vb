Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Windows.Forms

Imports Microsoft.Win32
Imports System.Runtime.Remoting

Partial Public Class FormTipTap
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region
End Class
