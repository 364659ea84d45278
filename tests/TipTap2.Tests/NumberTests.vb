' Number analysis and the dialling rules: NumberAnalyzer over the TapiManager's country list (from the
' line stand-in's dialling location Berlin, Germany, area 30) and TapiManager.GetParsedNumberForCall.
Imports TipTap2

<Collection("TipTap2 program")>
Public Class NumberTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from a fresh configuration
    ''' and TapiManager. The own dial settings set in one test therefore do not carry into
    ''' DiallingRules.
    ''' </summary>
    Public Sub New()
        App.Prepare()
        ModuleMain.g_Configuration = New Configuration.TipTapConfiguration
        ModuleMain.g_Tapi = New TapiManager(New AxTAPIEXLib.AxTAPIExCtl)
    End Sub

    <Theory>
    <InlineData("+43 (1) 234 567", "00431234567", "43", "Österreich")>
    <InlineData("030/123 45-67", "0301234567", "49", "Deutschland")>
    <InlineData("001 212 5550100", "0012125550100", "1", "USA")>
    Public Sub AnalyzeFiltersTheNumberAndFindsItsCountry(ByVal Number As String, ByVal Filtered As String, ByVal Code As String, ByVal Country As String)
        ' For example, "+43 (1) 234 567" filters to "00431234567": "+" becomes 00 and the spaces
        ' and brackets are dropped.
        Dim oAnalyzer As New NumberAnalyzer
        oAnalyzer.Analyze(Number)
        Assert.Equal(Filtered, oAnalyzer.FilterdNumber)
        Assert.Equal(Code, oAnalyzer.CountryCode)
        Assert.Equal(Country, oAnalyzer.Country)
    End Sub

    <Fact>
    Public Sub ALocalNumberBelongsToTheOwnArea()
        Dim oAnalyzer As New NumberAnalyzer
        ' A number with no leading 0 is taken as local, so it gets the location's country 49 and
        ' area 30.
        oAnalyzer.AnalyzeFast("1234567", "", False)
        Assert.Equal("49", oAnalyzer.CountryCode)
        Assert.Equal("30", oAnalyzer.AreaCode)
        Assert.Equal("1234567", oAnalyzer.LocalCode)
    End Sub

    ''' <summary>
    ''' With the own code 49, "891234567" gains the trunk 0. With 39, "0612345" keeps its 0 behind
    ''' 0039. With 43, "0891234" loses its 0 behind 0043.
    ''' </summary>
    <Theory>
    <InlineData("1234", "", "1234")>
    <InlineData("0891234567", "", "0891234567")>
    <InlineData("891234567", "49", "0891234567")>
    <InlineData("0612345", "39", "00390612345")>
    <InlineData("0891234", "43", "0043891234")>
    <InlineData("0044201234567", "", "0044201234567")>
    Public Sub DiallingRules(ByVal Number As String, ByVal CountryCode As String, ByVal Expected As String)
        Assert.Equal(Expected, ModuleMain.g_Tapi.GetParsedNumberForCall(Number, CountryCode))
    End Sub

    <Fact>
    Public Sub OwnDialSettingsPutTheAccessCodeInFront()
        ModuleMain.g_Configuration.Tapi.UseOwnDialSettings = True
        ModuleMain.g_Configuration.Tapi.DialPrefix = "0"
        ' The prefix 0 goes in front of both the trunk-dialled number and the local one, but not
        ' in front of the short "1234".
        Assert.Equal("00891234567", ModuleMain.g_Tapi.GetParsedNumberForCall("0891234567", ""))
        Assert.Equal("01234567", ModuleMain.g_Tapi.GetParsedNumberForCall("1234567", ""))
        Assert.Equal("1234", ModuleMain.g_Tapi.GetParsedNumberForCall("1234", ""))
        ' An internal number that begins with the area code (30) stays internal.
        Assert.Equal("3012", ModuleMain.g_Tapi.GetParsedNumberForCall("3012", ""))
    End Sub

End Class
