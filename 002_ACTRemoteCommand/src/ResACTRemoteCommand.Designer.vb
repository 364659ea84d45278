'''<summary>
'''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Friend Class ResACTRemoteCommand
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ACTRemoteCommand.ResACTRemoteCommand", GetType(ResACTRemoteCommand).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
    '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property cmdClickAutoData() As String
        Get
            Return ResourceManager.GetString("cmdClickAutoData", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdHelp() As String
        Get
            Return ResourceManager.GetString("cmdHelp", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdLookupCompanies() As String
        Get
            Return ResourceManager.GetString("cmdLookupCompanies", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdLookupContacts() As String
        Get
            Return ResourceManager.GetString("cmdLookupContacts", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdLookupGroups() As String
        Get
            Return ResourceManager.GetString("cmdLookupGroups", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdLookupOpportunities() As String
        Get
            Return ResourceManager.GetString("cmdLookupOpportunities", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdRemoteURL() As String
        Get
            Return ResourceManager.GetString("cmdRemoteURL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowCompany() As String
        Get
            Return ResourceManager.GetString("cmdShowCompany", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowCompanyList() As String
        Get
            Return ResourceManager.GetString("cmdShowCompanyList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowContact() As String
        Get
            Return ResourceManager.GetString("cmdShowContact", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowContactList() As String
        Get
            Return ResourceManager.GetString("cmdShowContactList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowGroup() As String
        Get
            Return ResourceManager.GetString("cmdShowGroup", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowGroupList() As String
        Get
            Return ResourceManager.GetString("cmdShowGroupList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowOpportunity() As String
        Get
            Return ResourceManager.GetString("cmdShowOpportunity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdShowOpportunityList() As String
        Get
            Return ResourceManager.GetString("cmdShowOpportunityList", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine localisierte Ressource vom Typ System.Drawing.Icon.
    '''</summary>
    Friend Shared ReadOnly Property DalraRel() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("DalraRel", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileClickAutoData() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileClickAutoData", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowCompany() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowCompany", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowCompanyList() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowCompanyList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowContact() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowContact", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowContactList() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowContactList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowGroup() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowGroup", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowGroupList() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowGroupList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowOpportunity() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowOpportunity", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileCmdShowOpportunityList() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileCmdShowOpportunityList", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileConnectingToACTRemote() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileConnectingToACTRemote", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileLookupCompanies() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileLookupCompanies", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileLookupContacts() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileLookupContacts", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileLookupGroups() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileLookupGroups", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileLookupOpportunities() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileLookupOpportunities", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgErrorWhileSwitchToDetailView() As String
        Get
            Return ResourceManager.GetString("msgErrorWhileSwitchToDetailView", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgExcecutingCommand() As String
        Get
            Return ResourceManager.GetString("msgExcecutingCommand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgHelpText() As String
        Get
            Return ResourceManager.GetString("msgHelpText", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoACTIsRunning() As String
        Get
            Return ResourceManager.GetString("msgNoACTIsRunning", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoCompanyFound() As String
        Get
            Return ResourceManager.GetString("msgNoCompanyFound", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoContactFound() As String
        Get
            Return ResourceManager.GetString("msgNoContactFound", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoDatabaseOpen() As String
        Get
            Return ResourceManager.GetString("msgNoDatabaseOpen", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoGroupFound() As String
        Get
            Return ResourceManager.GetString("msgNoGroupFound", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgNoOpportunityFound() As String
        Get
            Return ResourceManager.GetString("msgNoOpportunityFound", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgTooFewParametersForTheCommand() As String
        Get
            Return ResourceManager.GetString("msgTooFewParametersForTheCommand", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property msgUnknownCommand() As String
        Get
            Return ResourceManager.GetString("msgUnknownCommand", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine localisierte Ressource vom Typ System.Drawing.Icon.
    '''</summary>
    Friend Shared ReadOnly Property ProductLogo() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("ProductLogo", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    Friend Shared ReadOnly Property urlACTRemoteProtocol() As String
        Get
            Return ResourceManager.GetString("urlACTRemoteProtocol", resourceCulture)
        End Get
    End Property
End Class
