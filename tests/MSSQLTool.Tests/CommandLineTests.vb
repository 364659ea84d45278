''' <summary>The command line: commands run in order, the first failure stops the run, wrong calls give exit code 1.</summary>
Public Class CommandLineTests

  <Fact>
  Public Sub CommandsRunInOrderUntilTheFirstFailure()
    Using oTool As New ToolRun
      Dim sMdf = oTool.NewFile("Neu.mdf")
      Dim sLdf = oTool.NewFile("Neu_log.ldf")
      Assert.Equal(1, oTool.Run("-e", "ACTDemo", "-n", "ACTDemo", "-a", "Neu", sMdf, sLdf))
      Assert.Contains("Die Datenbank 'ACTDemo' existiert und ist online.", oTool.Output)
      Assert.Contains("Fehler beim Befehl 'n ACTDemo'.", oTool.Output)
      Assert.DoesNotContain("angehängt", oTool.Output)
      Assert.Equal(0, oTool.Run("-n", "Neu"))
    End Using
  End Sub

  <Fact>
  Public Sub WrongCallsEndWithExitCodeOne()
    Using oTool As New ToolRun
      Assert.Equal(1, oTool.Run())
      Assert.Contains("Es wurde kein Befehl angegeben.", oTool.Output)
      Assert.Equal(1, oTool.Run("-x"))
      Assert.Contains("Unbekannter Befehl 'x'.", oTool.Output)
      Assert.Equal(1, oTool.Run("-a", "Neu"))
      Assert.Contains("Falsche Anzahl von Parametern für den Befehl 'a'.", oTool.Output)
    End Using
  End Sub

  ''' <summary>Through the Manager alone: the parameter count errors reach no server.</summary>
  Private Shared Function RunManager(ParamArray args() As String) As String
    Dim oManager As New MSSQLTool.Command.Manager(args)
    oManager.Run()
    Return oManager.Err.Message
  End Function

  <Fact>
  Public Sub ParserRules()
    ' letters ignore case; words before the first command belong to it
    Dim sMessage = RunManager("vorne", "-S")
    Assert.Contains("Fehler beim Befehl 'S vorne'.", sMessage)
    Assert.Contains("Falsche Anzahl von Parametern für den Befehl 's'.", sMessage)
    ' a bare "-" and empty words are dropped
    Assert.Contains("Fehler beim Befehl 'd a b'.", RunManager("-d", "-", "a", "", "b"))
    ' an unknown letter does not stop the commands after it
    sMessage = RunManager("-x", "-n")
    Assert.Contains("Unbekannter Befehl 'x'.", sMessage)
    Assert.Contains("Falsche Anzahl von Parametern für den Befehl 'n'.", sMessage)
  End Sub
End Class
