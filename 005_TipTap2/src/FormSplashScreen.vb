Public Class FormSplashScreen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Throws unless the style above is set first.
        BackColor = Color.Transparent


    End Sub

    Public Sub PrintStatus(ByVal Message As String)

        lbStatus.Text = Message
        ' Repaints the label now, since loading blocks this thread.
        Application.DoEvents()

    End Sub

End Class
