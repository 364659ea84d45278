' Stand-in for the DalraRel licence library MSReg3Lib (clMSReg3Lib). It never registers: the mode is
' always the trial mode, no licence key exists and every code entered is refused. The trial's start
' and number of calls are kept per product name in HKCU\Software\DalraRel\MSReg3Lib\<Name>.
Public Class clMSReg3Lib

    Public Enum enmRegistrierungsModus
        NichtRegistriert = 0
        Testversion = 1
        RegistrierungsModusTestVersion = 1
        Arbeitsplatzlizenz = 2
        Firmenlizenz = 3
    End Enum

    Private Const cTesttage As Integer = 30
    Private Const cTestaufrufe As Integer = 100
    Private Const cRegKey As String = "Software\DalraRel\MSReg3Lib\"

    Private m_ProduktNamen As String() = New String() {}
    Private m_ProduktLizenzen As String() = New String() {}
    Private m_Name As String = ""
    Private m_Hinweis As String = ""
    Private m_ErsterAufruf As Date = Date.Today
    Private m_Aufrufe As Integer

    Public Property ProduktNamen() As String()
        Get
            Return m_ProduktNamen
        End Get
        Set(ByVal value As String())
            m_ProduktNamen = value
        End Set
    End Property

    Public Property ProduktLizenzen() As String()
        Get
            Return m_ProduktLizenzen
        End Get
        Set(ByVal value As String())
            m_ProduktLizenzen = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property HinweisTestVersion() As String
        Get
            Return m_Hinweis
        End Get
        Set(ByVal value As String)
            m_Hinweis = value
        End Set
    End Property

    ''' <summary>Reads the trial record of the product (started now if there is none) and counts this call.</summary>
    Public Sub RegistrierungLaden()
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(cRegKey & m_Name)
        Try
            Dim s As String = CStr(key.GetValue("ErsterAufruf", ""))
            If s = "" Then
                m_ErsterAufruf = Date.Today
                key.SetValue("ErsterAufruf", m_ErsterAufruf.ToString("yyyy-MM-dd"))
            Else
                m_ErsterAufruf = Date.ParseExact(s, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
            End If
            m_Aufrufe = CInt(key.GetValue("Aufrufe", 0)) + 1
            key.SetValue("Aufrufe", m_Aufrufe)
        Finally
            key.Close()
        End Try
    End Sub

    ''' <summary>Always the trial mode: no licence key exists.</summary>
    Public ReadOnly Property RegistrierungsModus() As enmRegistrierungsModus
        Get
            Return enmRegistrierungsModus.Testversion
        End Get
    End Property

    ''' <summary>Remaining days of the trial.</summary>
    Public ReadOnly Property Testdauer() As Long
        Get
            Return Math.Max(0, cTesttage - CLng((Date.Today - m_ErsterAufruf).TotalDays))
        End Get
    End Property

    ''' <summary>Remaining calls of the trial.</summary>
    Public ReadOnly Property Testversuche() As Long
        Get
            Return Math.Max(0, cTestaufrufe - m_Aufrufe)
        End Get
    End Property

    Public ReadOnly Property IsTimeLimited() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property TimeLimit() As Date
        Get
            Return m_ErsterAufruf.AddDays(cTesttage)
        End Get
    End Property

    ''' <summary>Number of this computer and user (shown when asking for a code).</summary>
    Public ReadOnly Property Systemnummer() As String
        Get
            Dim h As UInteger = 2166136261UI
            For Each c As Char In (Environment.MachineName & "\" & Environment.UserName).ToUpperInvariant
                h = CUInt((CULng(h Xor CUInt(AscW(c))) * 16777619UL) And &HFFFFFFFFUL)
            Next
            Return String.Format("{0:D5}-{1:D5}", h >> 16, h And &HFFFFUI)
        End Get
    End Property

    ''' <summary>No licence exists: empty.</summary>
    Public ReadOnly Property LizenzKuerzel() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property LizenzZiffern() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property RegCodeEingabe() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>Asks for a licence code; every code is refused, the trial goes on.</summary>
    Public Sub RegistrierungEingeben()
        Using f As New Form
            f.Name = "frmRegistrierung"
            f.Text = "Registrierung " & m_Name
            f.FormBorderStyle = FormBorderStyle.FixedDialog
            f.StartPosition = FormStartPosition.CenterScreen
            f.ClientSize = New Size(480, 300)
            f.MinimizeBox = False
            f.MaximizeBox = False
            Dim info As New TextBox With {.Left = 12, .Top = 10, .Width = 456, .Height = 170, .Name = "txtInfo", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
                .Text = String.Format("Testversion: noch {0} Tage, {1} Aufrufe.{2}Systemnummer: {3}{2}{4}", Testdauer, Testversuche, vbCrLf, Systemnummer, m_Hinweis)}
            Dim lbl As New Label With {.Left = 12, .Top = 195, .Width = 110, .Text = "Registriercode:"}
            Dim code As New TextBox With {.Left = 125, .Top = 192, .Width = 343, .Name = "txtCode"}
            Dim reg As New Button With {.Left = 185, .Top = 240, .Width = 130, .Text = "Registrieren", .Name = "cmdRegistrieren"}
            Dim weiter As New Button With {.Left = 325, .Top = 240, .Width = 143, .Text = "Testversion fortsetzen", .Name = "cmdTestversion", .DialogResult = DialogResult.Cancel}
            AddHandler reg.Click, Sub(s, e) MessageBox.Show(f, "Der Registriercode ist ungültig. Die Testversion bleibt aktiv.", f.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            f.Controls.AddRange(New Control() {info, lbl, code, reg, weiter})
            f.CancelButton = weiter
            f.ShowDialog()
        End Using
    End Sub

End Class
