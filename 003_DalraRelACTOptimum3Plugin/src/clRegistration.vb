' Wraps a clMSReg3Lib object that loads and checks the licence for the product names and licence
' entries held in the arrays below. init creates and loads it; until then every property returns a
' fallback such as Blocked, 0, an empty string or a fixed date. The checkRegistrierung functions
' reapply names, entries and display name, read the mode and open the entry dialog when needed,
' answering Blocked on failure. The overloads that take a message set the test-version hint only
' for that call and restore it afterwards.
Imports MSReg3Lib
Imports System.Reflection

Public Class clRegistration

   Private m_Registration As clMSReg3Lib
   Private m_sAnwendung As String = "ACTOptimum3"
   Private m_sAddOnPacket As String = "MSAddOnRentPackage"
   ''' <summary>
   ''' These initializers run when the object is created, so the executing assembly must carry a
   ''' trademark attribute, or reading Trademark fails and no instance is built.
   ''' </summary>
   Private oAnwendung As AssemblyTrademarkAttribute = CType(Attribute.GetCustomAttribute(Reflection.Assembly.GetExecutingAssembly(), GetType(AssemblyTrademarkAttribute)), AssemblyTrademarkAttribute)
   Private sAnwendung As String = oAnwendung.Trademark
   Private aProduktNamen() As String = {m_sAnwendung, m_sAddOnPacket}
   Private aProduktLizenzen() As String = {(122 & 112).ToString(), (114 & 115).ToString()}

   Public Sub init(ByVal sDemoMsg As String)
      Try
         m_Registration = New clMSReg3Lib
         With m_Registration
            .ProduktNamen = aProduktNamen
            .ProduktLizenzen = aProduktLizenzen
            ' The display name is cut from the trademark text itself. Its first two characters,
            ' read as numbers by Val, give the start index and length, so a trademark beginning
            ' with 2 and 5 yields Substring(2, 5).
            .Name = sAnwendung.Substring(Val(sAnwendung(0)), Val(sAnwendung(1)))
            .HinweisTestVersion = sDemoMsg
            .RegistrierungLaden()
         End With
      Catch e As Exception
         MsgBox("DalraRel Registrierung konnte nicht initialisiert werden." & ControlChars.NewLine & ControlChars.NewLine & e.Message)
      End Try
   End Sub

   Public ReadOnly Property initialized() As Boolean
      Get
         ' This only tests whether the object exists, so it is True even when RegistrierungLaden
         ' failed in init after the object was created.
         If m_Registration Is Nothing Then Return False
         Return True
      End Get
   End Property

   Public ReadOnly Property RegistrierungsModus() As RegistrationMode
      Get
         If m_Registration Is Nothing Then Return RegistrationMode.Blocked
         Return m_Registration.RegistrierungsModus()
      End Get
   End Property

   Public ReadOnly Property Testdauer() As Long
      Get
         If m_Registration Is Nothing Then Return 0
         Return m_Registration.Testdauer()
      End Get
   End Property

   Public ReadOnly Property Testversuche() As Long
      Get
         If m_Registration Is Nothing Then Return 0
         Return m_Registration.Testversuche()
      End Get
   End Property

   Public Property HinweisTestVersion() As String
      Get
         If m_Registration Is Nothing Then Return "Keine DalraRel Registrierung vorhanden."
         Return m_Registration.HinweisTestVersion
      End Get
      Set(ByVal Value As String)
         If Not m_Registration Is Nothing Then
            m_Registration.HinweisTestVersion = Value
         End If
      End Set
   End Property

   Public ReadOnly Property Lizenztyp() As String
      Get
         If m_Registration Is Nothing Then Return "nicht registriert"
         Select Case m_Registration.RegistrierungsModus()
            Case clMSReg3Lib.enmRegistrierungsModus.Testversion
               Return "Testversion"
            Case clMSReg3Lib.enmRegistrierungsModus.Arbeitsplatzlizenz
               Return "Arbeitsplatzlizenz"
            Case clMSReg3Lib.enmRegistrierungsModus.Firmenlizenz
               Return "Firmenlizenz"
            Case Else
               Return "nicht registriert"
         End Select
      End Get
   End Property

   Public ReadOnly Property Systemnummer() As String
      Get
         If m_Registration Is Nothing Then Return ""
         Return m_Registration.Systemnummer
      End Get
   End Property

   Public ReadOnly Property Lizenznummer() As String
      Get
         If m_Registration Is Nothing Then Return ""
         ' Joins the two licence parts with a hyphen, so "AB" and "1234" give "AB-1234".
         Return m_Registration.LizenzKuerzel & "-" & m_Registration.LizenzZiffern
      End Get
   End Property

   Public ReadOnly Property Registriercode() As String
      Get
         If m_Registration Is Nothing Then Return ""
         Return m_Registration.RegCodeEingabe()
      End Get
   End Property

   Public ReadOnly Property IsTimeLimited() As Boolean
      Get
         If m_Registration Is Nothing Then Return False
         Return m_Registration.IsTimeLimited
      End Get
   End Property

   Public ReadOnly Property TimeLimit() As Date
      Get
         If m_Registration Is Nothing Then
            Dim dt As New Date(2010, 1, 1)
            Return dt
         End If
         Return m_Registration.TimeLimit
      End Get
   End Property

Public Sub RegistrierungEingeben()
' Without init this does nothing and no entry dialog appears.
If m_Registration Is Nothing Then Exit Sub
m_Registration.RegistrierungEingeben()
End Sub

Public Function checkRegistrierung() As RegistrationMode
Try
         ' If init has not run, the first access in this With block throws, and the Catch shows a
         ' message and returns Blocked.
         With m_Registration
            .ProduktNamen = aProduktNamen
            .ProduktLizenzen = aProduktLizenzen
            .Name = sAnwendung.Substring(Val(sAnwendung(0)), Val(sAnwendung(1)))
            .RegistrierungLaden()
            ' The registration has just been reloaded. Modes 0 and 1 both open the entry dialog;
            ' Blocked is returned only if the mode is still 0 afterwards, while any other mode
            ' falls through to the final return.
            If .RegistrierungsModus = 0 Or .RegistrierungsModus = 1 Then
               .RegistrierungEingeben()
               If .RegistrierungsModus = 0 Then Return RegistrationMode.Blocked
            End If
         End With
         Return m_Registration.RegistrierungsModus
Catch e As Exception
	MsgBox("Fehler bei der Initialisierung der Registrierung!" & ControlChars.NewLine & ControlChars.NewLine & e.Message)
	Return RegistrationMode.Blocked
End Try
End Function

Public Function checkRegistrierung(ByVal sDemoMsg As String) As RegistrationMode
Dim eModus As RegistrationMode
' This reads m_Registration outside any Try, so it throws if init has not run. The old hint is
' still restored after a failed check, because checkRegistrierung catches its own exceptions.
Dim sDemo As String = m_Registration.HinweisTestVersion()
m_Registration.HinweisTestVersion() = sDemoMsg
eModus = checkRegistrierung()
m_Registration.HinweisTestVersion() = sDemo
Return eModus
End Function

Public Function checkRegistrierung2() As RegistrationMode
Try
	With m_Registration
		.ProduktNamen = aProduktNamen
		.ProduktLizenzen = aProduktLizenzen
		.Name = sAnwendung.Substring(Val(sAnwendung(0)), Val(sAnwendung(1)))
		' Unlike checkRegistrierung, this does not call RegistrierungLaden, so it works on the
		' state as last loaded, and only mode 0 opens the entry dialog.
		If .RegistrierungsModus = 0 Then
			.RegistrierungEingeben()
			If .RegistrierungsModus = 0 Then Return RegistrationMode.Blocked
		End If
	End With
	Return m_Registration.RegistrierungsModus
Catch e As Exception
	MsgBox("Fehler bei der Initialisierung der Registrierung!" & ControlChars.NewLine & ControlChars.NewLine & e.Message)
	Return RegistrationMode.Blocked
End Try
End Function

Public Function checkRegistrierung2(ByVal sDemoMsg As String) As RegistrationMode
Dim eModus As RegistrationMode
Dim sDemo As String = m_Registration.HinweisTestVersion()
m_Registration.HinweisTestVersion() = sDemoMsg
eModus = checkRegistrierung()
m_Registration.HinweisTestVersion() = sDemo
Return eModus
End Function

End Class
