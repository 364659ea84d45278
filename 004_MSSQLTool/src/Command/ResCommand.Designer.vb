Option Strict On
Option Explicit On


Namespace Command

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> Friend Class ResCommand

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> Friend Sub New()
            MyBase.New()
        End Sub

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MSSQLTool.ResCommand", GetType(ResCommand).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property cmdAttachDatabase() As String
            Get
                Return ResourceManager.GetString("cmdAttachDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdDatabaseExists() As String
            Get
                Return ResourceManager.GetString("cmdDatabaseExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdDatabaseNotExists() As String
            Get
                Return ResourceManager.GetString("cmdDatabaseNotExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdDetachDatabase() As String
            Get
                Return ResourceManager.GetString("cmdDetachDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdSQLServerExists() As String
            Get
                Return ResourceManager.GetString("cmdSQLServerExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConstCommandIdentifier() As String
            Get
                Return ResourceManager.GetString("ConstCommandIdentifier", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConstOnline() As String
            Get
                Return ResourceManager.GetString("ConstOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotAttachDatabase() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotAttachDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotDetachDatabase() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotDetachDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotDropDatabase() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotDropDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindACTSQLServerInstanz() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindACTSQLServerInstanz", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindDirectory() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindDirectory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindFile() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindLDFFile() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindLDFFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindMDFFile() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindMDFFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotFindValueOfRegistryKey() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotFindValueOfRegistryKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrCouldNotGetStateOfDatabase() As String
            Get
                Return ResourceManager.GetString("ErrCouldNotGetStateOfDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrDatabaseAlreadyExists() As String
            Get
                Return ResourceManager.GetString("ErrDatabaseAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrDatabaseNotExists() As String
            Get
                Return ResourceManager.GetString("ErrDatabaseNotExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrDatabaseStateIsNotOnline() As String
            Get
                Return ResourceManager.GetString("ErrDatabaseStateIsNotOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrMissingParameterDatabasename() As String
            Get
                Return ResourceManager.GetString("ErrMissingParameterDatabasename", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrMissingParameterLDFFileName() As String
            Get
                Return ResourceManager.GetString("ErrMissingParameterLDFFileName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrMissingParameterMDFFileName() As String
            Get
                Return ResourceManager.GetString("ErrMissingParameterMDFFileName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrSQLServcieIsNotRunningItRunsWithState() As String
            Get
                Return ResourceManager.GetString("ErrSQLServcieIsNotRunningItRunsWithState", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrWhileAccessingRegistryKey() As String
            Get
                Return ResourceManager.GetString("ErrWhileAccessingRegistryKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrWhileCreatingSQLParameter() As String
            Get
                Return ResourceManager.GetString("ErrWhileCreatingSQLParameter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrWhileGettingService() As String
            Get
                Return ResourceManager.GetString("ErrWhileGettingService", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgDatabaseAttached() As String
            Get
                Return ResourceManager.GetString("MsgDatabaseAttached", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgDatabaseDetached() As String
            Get
                Return ResourceManager.GetString("MsgDatabaseDetached", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgDatabaseDropped() As String
            Get
                Return ResourceManager.GetString("MsgDatabaseDropped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgDatabaseExists() As String
            Get
                Return ResourceManager.GetString("MsgDatabaseExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgDatabaseNotExists() As String
            Get
                Return ResourceManager.GetString("MsgDatabaseNotExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgErrorWhileCommand() As String
            Get
                Return ResourceManager.GetString("MsgErrorWhileCommand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgNoCommands() As String
            Get
                Return ResourceManager.GetString("MsgNoCommands", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgRegistryKeyFixed() As String
            Get
                Return ResourceManager.GetString("MsgRegistryKeyFixed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgRegistryKeyNotFixed() As String
            Get
                Return ResourceManager.GetString("MsgRegistryKeyNotFixed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgSQLServerIsRunning() As String
            Get
                Return ResourceManager.GetString("MsgSQLServerIsRunning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgStatusOfDatabaseIs() As String
            Get
                Return ResourceManager.GetString("MsgStatusOfDatabaseIs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgUnexpectedErrorOccurred() As String
            Get
                Return ResourceManager.GetString("MsgUnexpectedErrorOccurred", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgWrongCommand() As String
            Get
                Return ResourceManager.GetString("MsgWrongCommand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgWrongParameterCount() As String
            Get
                Return ResourceManager.GetString("MsgWrongParameterCount", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
