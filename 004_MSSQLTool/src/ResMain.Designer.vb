Option Strict On
Option Explicit On


<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> Friend Class ResMain

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("MSSQLTool.ResMain", GetType(ResMain).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property msgProduct() As String
        Get
            Return ResourceManager.GetString("msgProduct", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property msgCopyright() As String
        Get
            Return ResourceManager.GetString("msgCopyright", resourceCulture)
        End Get
    End Property
End Class
