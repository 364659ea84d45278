''' <summary>
''' Abstract base that holds the shared ACT application, framework, configuration objects and a
''' clRoles helper. Derived classes supply loadConfig, saveConfig and checkSettings. Either the
''' five-argument constructor or init must run before use, since the parameterless constructor
''' leaves every reference Nothing.
''' </summary>
Public MustInherit Class clSettings
    Public m_ACTApp As Act.UI.ActApplication
    Public m_ACTFramework As Act.Framework.ActFramework

    Public WithEvents m_configForm As frmConfig
    Public m_configuration As clConfiguration
    Public m_res As clRes
    Public m_PluginClass As clPlugin

    Protected roles As clRoles

    Public MustOverride Sub loadConfig()
    Public MustOverride Sub saveConfig()
    Public MustOverride Function checkSettings() As String
    ''' <summary>
    ''' Exposed read-only through changeRoles, and because it is Protected, only derived classes can
    ''' set it.
    ''' </summary>
    Protected m_bchangeRoles As Boolean


    Public Sub New()
        m_configForm = Nothing
        m_configuration = Nothing
        m_res = Nothing
        m_ACTApp = Nothing
        m_ACTFramework = Nothing

        roles = Nothing
    End Sub

    Public Sub New(ByVal configForm As frmConfig, ByVal configuration As clConfiguration, ByVal res As clRes, ByVal ACTApp As Act.UI.ActApplication, ByVal PluginClass As clPlugin)
        m_configForm = configForm
        m_configuration = configuration
        m_res = res
        m_ACTApp = ACTApp
        m_ACTFramework = m_ACTApp.ActFramework
        m_PluginClass = PluginClass

        ' A failure building clRoles is shown in a message box instead of being thrown, which
        ' leaves roles as Nothing.
        Try
            roles = New clRoles(m_ACTApp)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same work as the five-argument constructor, for instances made with the
    ''' parameterless one.
    ''' </summary>
    Public Sub init(ByVal configForm As frmConfig, ByVal configuration As clConfiguration, ByVal res As clRes, ByVal ACTApp As Act.UI.ActApplication, ByVal PluginClass As clPlugin)
        m_configForm = configForm
        m_configuration = configuration
        m_res = res
        m_ACTApp = ACTApp
        m_ACTFramework = m_ACTApp.ActFramework
        m_PluginClass = PluginClass

        Try
            roles = New clRoles(m_ACTApp)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub


    Public ReadOnly Property changeRoles() As Boolean
        Get
            Return m_bchangeRoles
        End Get
    End Property

End Class
