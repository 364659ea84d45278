' Holds the serializable quick-search settings: history, search fields, menu settings,
' word-matching mode and search mode.
Namespace SchnellSuche5
	<Serializable()> _
	Public Class clConfigSchnellSuche5
		Public optHistory As New clConfiguration.clHistory
		Public optSuchFelder As New clSuchFelder
        Public optMenuSettings As New clConfiguration.clMenuSettings

        Public Enum enmSchnellSucheModus
            Phrase = 0
            EinWort = 1
            AlleWoerter = 2
        End Enum

        Public lSchnellSucheModus As enmSchnellSucheModus = enmSchnellSucheModus.Phrase
        Public lACTSuchModus As clPlugin.enmACTSuchModus = clPlugin.enmACTSuchModus.SucheErsetzen

        ''' <summary>
        ''' A new instance always starts searching FULLNAME and COMPANYNAME, in phrase mode.
        ''' </summary>
        Public Sub New()
            optSuchFelder.Add("FULLNAME")
            optSuchFelder.Add("COMPANYNAME")
        End Sub
    End Class
End Namespace
