''' <summary>The service check against the SQL Server stand-in's service state.</summary>
Public Class ServiceCheckTests

  ''' <summary>
  ''' Each Run starts a new tool process, so the second check sees the server already stopped: "-s"
  ''' exits 1 and prints both the stopped service status and the missing instance.
  ''' </summary>
  <Fact>
  Public Sub ServiceRunsWhileTheServerAnswers()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-s"))
      Assert.Contains("Der SQL-Server-Dienst der ACT7-Instanz läuft.", oTool.Output)

      ' From here on the server no longer answers; the Using block's Dispose calls Stop again at
      ' its end.
      oTool.StopServer()
      Assert.Equal(1, oTool.Run("-s"))
      Assert.Contains("Der SQL-Server-Dienst 'MSSQL$ACT7' läuft nicht, sein Status ist 'Stopped'.", oTool.Output)
      Assert.Contains("Die SQL-Server-Instanz ACT7 wurde nicht gefunden.", oTool.Output)
    End Using
  End Sub
End Class

''' <summary>-e and -n read the state from master.sys.databases (seed: ACTDemo online, ACTOld recovery pending).</summary>
Public Class DatabaseStateTests

  ''' <summary>
  ''' Every ToolRun seeds its own data folder, so one test's attach, detach or drop never changes
  ''' the state another test starts from.
  ''' </summary>
  <Fact>
  Public Sub DatabaseExists()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-e", "ACTDemo"))
      Assert.Contains("Die Datenbank 'ACTDemo' existiert und ist online.", oTool.Output)
    End Using
  End Sub

  <Fact>
  Public Sub DatabaseDoesNotExist()
    Using oTool As New ToolRun
      ' "-n" succeeds only when the database is absent, so the unknown name exits 0.
      Assert.Equal(0, oTool.Run("-n", "Unbekannt"))
      Assert.Contains("Die Datenbank 'Unbekannt' existiert nicht.", oTool.Output)
    End Using
  End Sub

  ''' <summary>
  ''' Each check fails with exit code 1 when the state differs from the one asked: "-e" needs an
  ''' existing online database, "-n" an absent one. ACTOld exists but is RECOVERY_PENDING, so both
  ''' commands fail on it.
  ''' </summary>
  <Fact>
  Public Sub OnlyTheAskedStateSucceeds()
    Using oTool As New ToolRun
      Assert.Equal(1, oTool.Run("-e", "Unbekannt"))
      Assert.Contains("Die Datenbank 'Unbekannt' existiert nicht.", oTool.Output)
      Assert.Equal(1, oTool.Run("-e", "ACTOld"))
      Assert.Contains("Die Datenbank 'ACTOld' ist nicht online, ihr Status ist 'RECOVERY_PENDING'.", oTool.Output)
      Assert.Equal(1, oTool.Run("-n", "ACTDemo"))
      Assert.Contains("Die Datenbank 'ACTDemo' existiert bereits.", oTool.Output)
      Assert.Equal(1, oTool.Run("-n", "ACTOld"))
      ' Only the status part of the message is asserted.
      Assert.Contains("ihr Status ist 'RECOVERY_PENDING'", oTool.Output)
    End Using
  End Sub
End Class

''' <summary>-a: sp_attach_db for an absent database, DROP first for one in another state.</summary>
Public Class AttachTests

  ''' <summary>
  ''' Attach and check run in one call; the exit code 0 shows the attached database is online for
  ''' the following "-e".
  ''' </summary>
  <Fact>
  Public Sub AbsentDatabaseIsAttached()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-a", "Neu", oTool.NewFile("Neu.mdf"), oTool.NewFile("Neu_log.ldf"), "-e", "Neu"))
      Assert.Contains("Die Datenbank 'Neu' wurde angehängt.", oTool.Output)
      Assert.Contains("Die Datenbank 'Neu' existiert und ist online.", oTool.Output)
    End Using
  End Sub

  <Fact>
  Public Sub OnlineDatabaseAlreadyExists()
    Using oTool As New ToolRun
      ' An online database blocks the attach and nothing after it runs.
      Assert.Equal(1, oTool.Run("-a", "ACTDemo", oTool.NewFile("a.mdf"), oTool.NewFile("a.ldf")))
      Assert.Contains("Die Datenbank 'ACTDemo' existiert bereits.", oTool.Output)
    End Using
  End Sub

  ''' <summary>
  ''' ACTOld starts in RECOVERY_PENDING, so "-a" drops it before attaching.
  ''' </summary>
  <Fact>
  Public Sub DatabaseInOtherStateIsDroppedThenAttached()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-a", "ACTOld", oTool.NewFile("ACTOld.mdf"), oTool.NewFile("ACTOld_log.ldf"), "-e", "ACTOld"))
      ' Carriage returns are stripped so the drop and attach messages match as consecutive lines
      ' whatever line ending the process writes.
      Assert.Contains("Die Datenbank 'ACTOld' wurde gelöscht." & vbLf & "Die Datenbank 'ACTOld' wurde angehängt.", oTool.Output.Replace(vbCr, ""))
      Assert.Contains("Die Datenbank 'ACTOld' existiert und ist online.", oTool.Output)
    End Using
  End Sub

  ''' <summary>
  ''' The final "-n X" exiting 0 shows neither failed attach left a database X behind.
  ''' </summary>
  <Fact>
  Public Sub MissingFilesAreErrors()
    Using oTool As New ToolRun
      Dim sMdf = oTool.NewFile("x.mdf")
      Dim sLdf = oTool.NewFile("x.ldf")
      ' Appending ".fehlt" gives a path NewFile never wrote, so only that file is missing.
      Assert.Equal(1, oTool.Run("-a", "X", sMdf & ".fehlt", sLdf))
      Assert.Contains("Die Datendatei (MDF) '" & sMdf & ".fehlt' wurde nicht gefunden.", oTool.Output)
      Assert.Equal(1, oTool.Run("-a", "X", sMdf, sLdf & ".fehlt"))
      Assert.Contains("Die Protokolldatei (LDF) '" & sLdf & ".fehlt' wurde nicht gefunden.", oTool.Output)
      Assert.Equal(0, oTool.Run("-n", "X"))
    End Using
  End Sub
End Class

''' <summary>-d: sp_detach_db for an online database, nothing for an absent one, DROP for any other state.</summary>
Public Class DetachTests

  ''' <summary>
  ''' Detach and "-n" run in one call, so the name must be free right after the detach.
  ''' </summary>
  <Fact>
  Public Sub OnlineDatabaseIsDetached()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-d", "ACTDemo", "-n", "ACTDemo"))
      Assert.Contains("Die Datenbank 'ACTDemo' wurde getrennt.", oTool.Output)
      Assert.Contains("Die Datenbank 'ACTDemo' existiert nicht.", oTool.Output)
    End Using
  End Sub

  ''' <summary>
  ''' Detaching an absent database counts as success and prints nothing that mentions the name.
  ''' </summary>
  <Fact>
  Public Sub AbsentDatabaseIsSuccess()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-d", "Unbekannt"))
      Assert.DoesNotContain("Unbekannt", oTool.Output)
    End Using
  End Sub

  ''' <summary>
  ''' A database in RECOVERY_PENDING is dropped rather than detached; the following "-n" confirms it
  ''' is gone.
  ''' </summary>
  <Fact>
  Public Sub DatabaseInOtherStateIsDropped()
    Using oTool As New ToolRun
      Assert.Equal(0, oTool.Run("-d", "ACTOld", "-n", "ACTOld"))
      Assert.Contains("Die Datenbank 'ACTOld' wurde gelöscht.", oTool.Output)
      Assert.Contains("Die Datenbank 'ACTOld' existiert nicht.", oTool.Output)
    End Using
  End Sub
End Class
