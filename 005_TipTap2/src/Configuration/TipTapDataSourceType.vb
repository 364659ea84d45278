Imports System.Xml.Serialization

Namespace Configuration
''' <summary>
''' Gibt die möglichen Typen für die auszulesenden Datenquellen an.
''' </summary>
Public Enum TipTapDataSourceType
    ''' <summary>
    ''' Implicit values 0, 1, 2. At startup only ACT sources fill the search cache.
    ''' </summary>
    Unknown
    ''' <summary>
    ''' Gibt an, dass die Daten in TipTap selbst erfasst wurden.
    ''' </summary>
    Internal
    ''' <summary>
    ''' Gibt an, dass die Daten aus ACT übernommen werden sollen.
    ''' </summary>
    ACT
End Enum
End Namespace
