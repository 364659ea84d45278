' config.xml: a missing file gives the defaults, a saved one comes back as saved.
Imports TipTap2
Imports TipTap2.Configuration

<Collection("TipTap2 program")>
Public Class ConfigurationTests

    <Fact>
    Public Sub MissingFileGivesDefaultsAndSavedValuesComeBack()
        ' Load runs before any Save in the test, so the empty DeviceName and a PopupDuration of 3
        ' are the values Load gives for a config.xml not yet written.
        App.Prepare()
        Dim sFile As String = Path.Combine(App.Root, "cfg", "config.xml")
        Dim oConfig As TipTapConfiguration = TipTapConfiguration.Load(sFile)
        Assert.Equal("", oConfig.Tapi.DeviceName)
        Assert.Equal(3, oConfig.FormPopup.PopupDuration)

        oConfig.Tapi.DeviceName = "TAPIEx Line 1"
        oConfig.Tapi.IncomingCallRemovePrefix = True
        oConfig.Tapi.IncomingCallPrefix = "0"
        oConfig.FormPopup.PopupDuration = 7
        oConfig.SpeedDialList.Reset()
        oConfig.SpeedDialList(2).Number = "0301234567"
        oConfig.Save(sFile)

        ' Loading into a new object checks what Save wrote to disk, not what the object above
        ' still holds in memory.
        oConfig = TipTapConfiguration.Load(sFile)
        Assert.Equal("TAPIEx Line 1", oConfig.Tapi.DeviceName)
        Assert.True(oConfig.Tapi.IncomingCallRemovePrefix)
        ' IncomingCallPrefix "0" comes back through IncomingPrefixes as a one-element array.
        Assert.Equal(New String() {"0"}, oConfig.Tapi.IncomingPrefixes)
        Assert.Equal(7, oConfig.FormPopup.PopupDuration)
        Assert.Equal("0301234567", oConfig.SpeedDialList(2).Number)
    End Sub

End Class
