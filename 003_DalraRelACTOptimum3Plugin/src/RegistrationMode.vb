''' <summary>
''' Licence state of the plug-in, numbered like MSReg3Lib.clMSReg3Lib.enmRegistrierungsModus
''' (0 not registered, 1 trial, 2 workstation licence, 3 company licence), since clRegistration
''' converts between the two.
''' </summary>
Public Enum RegistrationMode
    Blocked = 0
    Demo = 1
    Standard = 2
    Company = 3
End Enum
