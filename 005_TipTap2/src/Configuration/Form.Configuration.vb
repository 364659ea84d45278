Namespace Configuration
Partial Public Class FormConfiguration
	Inherits System.Windows.Forms.Form
End Class
End Namespace
