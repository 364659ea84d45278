' Names the configuration tabs as plain, implicitly numbered enum values.
Namespace Configuration
Public Enum ConfigurationTab
    TAPI
    Form
    PopUp
    SearchCache
    ACTRemote
End Enum
End Namespace
