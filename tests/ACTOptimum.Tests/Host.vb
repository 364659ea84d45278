Imports DalraRel.ACTOptimum3.Plugin

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Joins the plug-in to the ACT! window as ActSage.exe does; config.xml goes to a fresh folder.</summary>
Public Class Host
    Implements IDisposable
    ''' <summary>
    ''' Host application window the plug-in is joined to; it is created fresh for each Host, and
    ''' Dispose logs it off and disposes it.
    ''' </summary>
    Public ReadOnly App As Act.UI.ActApplication
    Public Plugin As clACTOptimum
    ''' <summary>
    ''' Shared by every test: the constructor points XDG_CONFIG_HOME here, and BigSample writes its
    ''' generated data file into the same folder.
    ''' </summary>
    Public Shared ReadOnly ConfigHome As String = Path.Combine(Path.GetTempPath(), "actoptimum-tests")

    ''' <summary>
    ''' Built anew on each call from ApplicationData, so where ApplicationData follows
    ''' XDG_CONFIG_HOME (as on Unix) it lands inside ConfigHome once the constructor has set that
    ''' variable.
    ''' </summary>
    Public Shared ReadOnly Property ConfigFile() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DalraRel\ACTOptimum3\config.xml"
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the variable is set before ConfigFile is resolved and deleted, and OnLoad
    ''' runs before LogOn so the plug-in is attached when the database opens. Path.Combine returns
    ''' dataFile unchanged when it is absolute, which is how BigSample's temp file is used instead
    ''' of the output folder.
    ''' </summary>
    Public Sub New(Optional ByVal user As String = "", Optional ByVal keepConfig As Boolean = False, Optional ByVal dataFile As String = "ActSample.xml")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", ConfigHome)
        If Not keepConfig AndAlso File.Exists(ConfigFile) Then File.Delete(ConfigFile)
        App = New Act.UI.ActApplication
        Plugin = New clACTOptimum
        Plugin.OnLoad(App)
        App.LogOn(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile), user)
    End Sub

    ''' <summary>
    ''' Looks the control up by the text the plug-in's resources give for urn, so it only finds
    ''' entries the plug-in has already added to the command bars.
    ''' </summary>
    Public Function MenuEntry(ByVal urn As clRes.enmResTextURN) As Act.UI.Core.CommandBarControl
        Return App.Explorer.CommandBarCollection.GetBarControl(Plugin.m_Res.GetTextURN(urn))
    End Function

    ''' <summary>Clicks the menu entry; each dialog that opens is passed to the handler (which must close it).</summary>
    Public Sub ClickWithDialogs(ByVal urn As clRes.enmResTextURN, ByVal onDialog As Action(Of Form))
        WithDialogs(Sub() MenuEntry(urn).PerformClick(), onDialog)
    End Sub

    ''' <summary>Runs the action; each modal dialog that opens meanwhile is passed to the handler (which must close it).</summary>
    Public Sub WithDialogs(ByVal action As Action, ByVal onDialog As Action(Of Form))
        ' Each dialog goes into seen once, so a dialog still open on the next 200 ms tick is not
        ' handed over again. At most one new dialog is handled per tick (Exit For); any other is
        ' picked up on a later tick. The host window itself is never passed on.
        Dim seen As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub(s, e)
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                   If f IsNot App AndAlso f.Visible AndAlso f.Modal AndAlso seen.Add(f) Then
                                       onDialog(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        ' Started before action because action blocks inside a modal dialog's message loop; the
        ' timer's ticks arrive through that loop.
        t.Start()
        Try
            action()
        Finally
            ' Runs even when action throws, so no tick from this call fires during a later test.
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Searches all descendants by Name; First throws when nothing is found, and the cast throws
    ''' when the found control is not a T.
    ''' </summary>
    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).First, T)
    End Function

    ''' <summary>
    ''' Logs off first, then unloads the plug-in, and only then disposes the window it was attached
    ''' to.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        App.LogOff()
        Plugin.OnUnLoad()
        App.Dispose()
    End Sub
End Class
