''' <summary>
''' Drives the program's lifetime through Run. Run loads the configuration, opens and loads the call
''' history database, builds the main form and binds the history and search managers to its list
''' views. It then fills the search cache, applies command-line arguments and runs the message loop.
''' Afterwards it saves the configuration and clears the global managers. All state is shared
''' through globals (g_Configuration, g_CallHistory, g_CallSearch, g_Tapi, g_frmSplashScreen). A
''' form closed with DialogResult.Retry restarts from the database step and reuses the configuration
''' already loaded.
''' </summary>
Public Class TipTapApplication
    Dim m_Res As TipTapApplicationRes

    ''' <summary>
    ''' The base name selects the embedded resource set that supplies the startup texts.
    ''' </summary>
    Public Sub New()
        m_Res = New TipTapApplicationRes("TipTap2.TipTapApplication")
    End Sub

    Public Sub Run(ByVal Args() As String)
        Dim ConfigPath As String
        Dim frmTipTap As FormTipTap

        ''''''''''''''''''''
        'Konfiguration laden
        PrintStatus(m_Res.GetText(TipTapApplicationRes.Text.LoadingConfiguration))
        ' For example ApplicationData\Company\Product. Both config.xml and callhistory.mdb live in
        ' this folder.
        ConfigPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Application.CompanyName & "\" & Application.ProductName
        g_Configuration = TipTap2.Configuration.TipTapConfiguration.Load(ConfigPath & "\config.xml")
        ' A list whose count differs from MaxCount, for example 8 stored against a MaxCount of 10,
        ' is reset, not padded or trimmed.
        If g_Configuration.SpeedDialList.Count <> g_Configuration.SpeedDialList.MaxCount Then
            g_Configuration.SpeedDialList.Reset()
        End If
        g_Configuration.CheckColumns()

        ''''''''''''''''''''
        'Call-History laden
        PrintStatus(m_Res.GetText(TipTapApplicationRes.Text.LoadingCallHistory))
' Also the jump target after the database file is deleted and after a Retry close. Each pass
' builds a fresh CallHistoryManager.
ReloadDatabase:
        g_CallHistory = New CallHistoryManager(ConfigPath & "\callhistory.mdb", "TBL_TipTap2_CallHistory")

        If g_CallHistory.HasAnError Then
            MsgBox(g_CallHistory.ErrorMessage, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle))
            ' On Yes the file is deleted and construction is retried. A failed delete is only
            ' reported, so the loop can prompt again. On No the sub ends without saving the
            ' configuration.
            If MsgBox(m_Res.GetText(TipTapApplicationRes.Text.TryToRecreateDatabase), CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), Nothing) = MsgBoxResult.Yes Then
                Try
                    System.IO.File.Delete(ConfigPath & "\callhistory.mdb")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                GoTo ReloadDatabase
            Else
                Exit Sub
            End If
        End If

        ' A load failure ends the program at once, with no offer to recreate the database and no
        ' save.
        g_CallHistory.Load()
        If g_CallHistory.HasAnError Then
            MsgBox(g_CallHistory.ErrorMessage, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle))
            Exit Sub
        End If

        ''''''''''''''''''''''
        'Das Bild laden
        PrintStatus(m_Res.GetText(TipTapApplicationRes.Text.LoadingSurface))
        Try
            frmTipTap = New FormTipTap
        Catch ex As Exception
            MsgBox(m_Res.GetText(TipTapApplicationRes.Text.ErrorWhileLoadingSurface) & Chr(13) & Chr(10) & ex.Message, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle))
            ' Skips to the end, so the configuration is not saved and the globals are not cleared.
            GoTo EndOfRoutine
        End Try

        'Listviews initialisieren
        frmTipTap.Init_ListViews()
        'Den Call-History-Manager erst jetzt mit der ListView verbinden, da sonst die 
        'Elemente doppelt und dreifach erstellt würden
        g_CallHistory.ListView = frmTipTap.lvCallHistory
        ' Must follow the ListView assignment. The count label then shows the number of loaded
        ' entries.
        g_CallHistory.ShowInListView()
        frmTipTap.plCallHistorieSize.Text = g_CallHistory.Count.ToString

        'Sortierung einstellen
        frmTipTap.SetSorting(frmTipTap.lvCallHistory, g_Configuration.LVCallHistory.SortColumnName, g_Configuration.LVCallHistory.SortDirection)

        ''''''''''''''''
        'Suchcache laden
        PrintStatus(m_Res.GetText(TipTapApplicationRes.Text.LoadingSearchCache))
        g_CallSearch = New CallSearchManager
        g_CallSearch.Reset()
        g_CallSearch.ListView = frmTipTap.lvCallSearch
        ' Only ACT sources fill the cache. Other types do nothing in the Select, but the error
        ' check still runs for every item.
        For Each di As TipTap2.Configuration.Settings.DataSourceItem In g_Configuration.DataSourceList
            Select Case di.Type
                Case TipTap2.Configuration.TipTapDataSourceType.ACT
                    g_CallSearch.FillWithACTData(di.Name, di.Connection, di.DataQuery, di.Tag)
            End Select
            If CType(g_CallSearch, CallSearchManager).HasAnError Then
                MsgBox(CType(g_CallSearch, CallSearchManager).ErrorMessage)
            End If
        Next
        frmTipTap.plSearchCacheSize.Text = g_CallSearch.Count.ToString

        'Ersten Eintrag in der CallHistory selektieren
        If frmTipTap.lvCallHistory.Items.Count > 0 Then
            frmTipTap.lvCallHistory.Items(0).Selected = True
        End If

        'Die Form bereit stellen
        frmTipTap.Init_Form()

        ' One argument runs DoCommand with an empty second value. With three or more arguments,
        ' only the first two are used.
        If Args Is Nothing = False Then
            Select Case Args.Length
                Case 0
                Case 1
                    frmTipTap.DoCommand(Args(0), String.Empty, True)
                Case Else
                    frmTipTap.DoCommand(Args(0), Args(1), True)
            End Select
        End If

        ' The splash screen is hidden only while the message loop runs. It is shown again
        ' afterwards for the shutdown status.
        g_frmSplashScreen.Visible = False
        Try
            System.Windows.Forms.Application.Run(frmTipTap)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Debug.WriteLine("After Run")

        ' Mono disposes the thread's other forms, the splash screen too, when the main form's loop ends.
        If g_frmSplashScreen.IsDisposed Then g_frmSplashScreen = New FormSplashScreen
        g_frmSplashScreen.Visible = True

        PrintStatus("Konfiguration speichern...")
        ' Saved to the same file it was loaded from, also before a Retry restart.
        g_Configuration.Save(ConfigPath & "\config.xml")

        ' Dropping these references lets the following collection reclaim the old managers before
        ' a restart.
        g_CallSearch = Nothing
        g_CallHistory = Nothing
        g_Tapi = Nothing

        ' Retry jumps back to the database step, so the configuration is not reloaded, but a new
        ' form and new managers are built.
        If frmTipTap.DialogResult = DialogResult.Retry Then
            PrintStatus("GarbageCollection wird ausgeführt...")
            GC.Collect()
            GoTo ReloadDatabase
        End If

EndOfRoutine:
    End Sub

    ''' <summary>
    ''' Does nothing while no splash screen exists. Every caller here passes only a message, so the
    ''' bar shows 0 of 100.
    ''' </summary>
    Private Sub PrintStatus(ByVal Message As String, Optional ByVal CurrentValue As Integer = 0, Optional ByVal MaxValue As Integer = 100)
        If g_frmSplashScreen Is Nothing Then Exit Sub
        g_frmSplashScreen.ProgressBar.Maximum = MaxValue
        g_frmSplashScreen.ProgressBar.Value = CurrentValue
        g_frmSplashScreen.PrintStatus(Message)
    End Sub
End Class
