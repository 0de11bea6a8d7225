Imports SellaVia.SoftReg
Imports SellaVia.SoftReg.[Function].Internal

Public Class SoftwareRegistration
    Implements IHDSoftReg
    Implements IHDSoftReg3rdParty

    Private Const m_int_Const_DriveSerial As Integer = 8
    Private Const m_int_Const_Hexadezimal As Integer = 16
    Private _Answerkey As String = String.Empty
    Private _Requestkey As String = String.Empty
    Private _ExpirationDate As Date = Date.Now
    Private _GeneralKey As String = String.Empty
    Private _ProgramName3rdParty As String = String.Empty
    Private _IsOk As Boolean
    Private _IsKeysOk As Boolean
    Private _IsDateOk As Boolean
    Private _ProgramID As String = String.Empty
    Private _RemainingTerm As Integer
    Private _Drive As String = String.Empty
    Private _Serial_Festplatte As String
    Private _Gewichtung As Integer() = New Integer() {3, 5, 7, 11, 13, 17, _
     19, 23, 29, 31, 37, 41}
    Private _startDate As New Date(1970, 1, 1)
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    Public ReadOnly Property IsDemoVersion() As Boolean Implements IHDSoftReg.IsDemoVersion
        Get
            Return _isDemoVersion
        End Get
    End Property
    Public Property Answerkey() As String Implements IHDSoftReg.Answerkey
        Get
            Return _Answerkey
        End Get
        Set(ByVal value As String)
            _Answerkey = value
        End Set
    End Property
    Public ReadOnly Property ExpirationDate() As Date Implements IHDSoftReg.ExpirationDate
        Get
            Return _ExpirationDate
        End Get
    End Property
    Public Property GeneralKey() As String Implements IHDSoftReg.GeneralKey
        Get
            Return _GeneralKey
        End Get
        Set(ByVal value As String)
            _GeneralKey = value
        End Set
    End Property
    Public ReadOnly Property IsOk() As Boolean Implements IHDSoftReg.IsOk
        Get
            Return _IsOk
        End Get
    End Property
    Public ReadOnly Property IsKeysOk() As Boolean Implements IHDSoftReg.IsKeysOk
        Get
            Return _IsKeysOk
        End Get
    End Property
    Public ReadOnly Property IsDateOk() As Boolean Implements IHDSoftReg.IsDateOk
        Get
            Return _IsDateOk
        End Get
    End Property
    Public Property ProgramID() As String Implements IHDSoftReg.ProgramID
        Get
            Return _ProgramID
        End Get
        Set(ByVal value As String)
            _ProgramID = value
        End Set
    End Property
    Public ReadOnly Property RemainingTerm() As Integer Implements IHDSoftReg.RemainingTerm
        Get
            Return _RemainingTerm
        End Get
    End Property
    Public ReadOnly Property Requestkey() As String Implements IHDSoftReg.Requestkey
        Get
            _Requestkey = GenerateRequestKey()
            Return _Requestkey
        End Get
    End Property
    Public Property ProgramName3rdParty() As String Implements IHDSoftReg3rdParty.ProgramName3rdParty
        Get
            Return _ProgramName3rdParty
        End Get
        Set(ByVal value As String)
            _ProgramName3rdParty = value
        End Set
    End Property
    Private _isDemoVersion As Boolean
    Private _exitCode As Integer
    Public Property ExitCode() As Integer Implements IHDSoftReg3rdParty.ExitCode
        Get
            Return _exitCode
        End Get
        Set(ByVal value As Integer)
            _exitCode = value
        End Set
    End Property
    Private Sub SetWaitingPeriod(ByVal waitingPeriod As Integer)
        Dim dat As Date = New Date(Date.Now.Year, Date.Now.Month, _
         (Date.Now.Day)).AddDays(waitingPeriod + 1)
        Dim demoKey As String = String.Format("DEMO{0}", GetAnswerKeyForeign(_Requestkey, dat))
        Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, demoKey)
        Check(demoKey)
    End Sub
    ''' <summary>
    ''' Checks the actual application with the actual <see cref="Requestkey"/> and <see cref="Answerkey"/>.
    ''' </summary>
    ''' <returns>Returns <b>True</b> if the check was successfull; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>Call this method if you want to check the valitiy of the keys.</para>
    ''' <para>
    ''' For reading the content of the setting file "setting.xml" located in the Applicationdata folder of the current
    ''' Windowsuser please call method <c>Load()</c>.
    ''' </para>
    '''<para>The Aswerkey can be submitted with property <c>Answerkey</c>.</para>
    ''' </remarks>
    Public Function Check() As Boolean Implements IHDSoftReg.Check
        _Requestkey = GenerateRequestKey()
        Return Check(_Requestkey, _Answerkey)
    End Function
    ''' <summary>
    ''' Checks the actual application with the actual <see cref="Requestkey"/> and given <b>answerKey</b> as Answerkey.
    ''' </summary>
    ''' <param name="answerKey">Contains the answerkey for the actual application.</param>
    ''' <returns>Returns <b>True</b> if the check was successfull; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>Call this method if you want to check the validity of the keys.</para>
    ''' <para>The value of the <c>answerKey</c> will be assigned to the <see cref="Answerkey"/> property.</para>
    ''' </remarks>
    Public Function Check(ByVal answerKey As String) As Boolean Implements IHDSoftReg.Check
        _Answerkey = answerKey
        _Requestkey = GenerateRequestKey()
        Return Check(_Requestkey, _Answerkey)
    End Function
    ''' <summary>
    ''' Checks the actual application with the given <c>requestKey</c> as <see cref="Requestkey"/> and <c>answerKey</c>
    ''' as <see cref="Answerkey"/>.
    ''' </summary>
    ''' <param name="requestKey">Contains the requestkey.</param>
    ''' <param name="answerKey">Contains the answerkey.</param>
    ''' <returns>Returns <b>True</b> if the check was successfull; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>Call this method if you want to check a different entry. <c>requestKey</c> and <c>answerKey</c>
    ''' will be assigned to the <see cref="Requestkey"/> and <see cref="Answerkey"/> properties. In addition are
    ''' dependend property values changed too.</para>
    ''' </remarks>
    Public Function Check(ByVal requestKey As String, ByVal answerKey As String) As Boolean

        _IsOk = False
        _IsDateOk = False
        _IsKeysOk = False
        _RemainingTerm = 0
        _ExpirationDate = Date.Now

        Dim s_Answerkey As String = answerKey
        ' Prüft ob es sich um eine Demoversion handelt. ("DEMOXXXXXXX") _isDemoVersion wird dann auf "True" gesetzt.
        If s_Answerkey.Contains("DEMO") Then
            ' Wird der Key als Demo erkannt so wird der Beginn "DEMOXXXXXXX" entfernt.
            _isDemoVersion = True
            s_Answerkey = s_Answerkey.Remove(0, 4)
        Else
            _isDemoVersion = False
        End If
        ' Beide keys werden geprüft und bei erfolg auf True gesetzt.
        _IsKeysOk = VerifyRegKey(_Requestkey, s_Answerkey) = RegKeyVerifikation.RegKey_OK

        If _IsKeysOk Then
            ' Bleibt der Lizensrahmen auf einer Verwendung, so ist IsKeysOk auch falsch.
            _RemainingTerm = TageRestlaufzeit(s_Answerkey)
            _IsDateOk = _RemainingTerm > 0
            _ExpirationDate = AblaufDatumAusAnswerKey(s_Answerkey)
            If ProgrammIDAusRequestKey(_Requestkey) <> _ProgramID Then
                _IsKeysOk = False
            End If
        End If

        Me._IsOk = _IsDateOk And _IsKeysOk

        Return _IsOk

    End Function
    ''' <summary>
    ''' Checks the actual application with the actual <see cref="Requestkey"/> and <see cref="Answerkey"/> from the
    ''' current <c>setting.xml</c>.
    ''' </summary>
    ''' <returns>Returns <b>True</b> if the registration is valid; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>
    ''' <c>CheckFromSettings()</c> is the simplest way to build a working SoftReg-Copy Protection into an
    ''' application. Just call this method and store the Requestkey in the setting file.
    ''' </para>
    ''' <para>For most purposes the registration settings should be stored in a function (method) called
    ''' <c>SetRegistrationParameters()</c> like in the following example:
    '''<example>Private Sub SetRegistrationParameters()
    '''    With MySoftReg
    '''        .ProgramID = "3XA"                      ' Unique three characters code defining your
    '''                                                ' application. You can create this code
    '''                                                ' with an utility called "KeyGen.exe" provided
    '''                                                ' with 'SoftReg-Copy'.
    '''        .GeneralKey = "6665AA55848834FFEE"      ' Hexadecimal 16-byte key to validate all 
    '''                                                ' applications without cycling (temporary keys).
    '''    End With
    '''End Sub</example>
    ''' </para>
    ''' </remarks>
    Function CheckFromSettings() As Boolean Implements IHDSoftReg.CheckFromSettings
        Return CheckFromSettings(3)
    End Function
    ''' <summary>
    ''' Checks the actual application with the actual <see cref="Requestkey"/> and <see cref="Answerkey"/> from the
    ''' current <c>setting.xml</c>.
    ''' </summary>
    ''' <param name="waitingPeriod">Defines the period of demo versions possible for each new computer (hardware).</param>
    ''' <returns>Returns <b>True</b> if the registration is valid; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>
    ''' Use this method if you want to define the waiting period within the executing mode. <paramref name="waitingPeriod"/>
    ''' must be a positive integer value to set the Demo- or Testuse between two demo versions of a software product.
    ''' </para>
    ''' <para>
    ''' <c>CheckFromSettings()</c> is the simplest way to build a working SoftReg-Copy Protection into an
    ''' application. Just call this method and store the Requestkey in the setting file.
    ''' </para>
    ''' <para>For most purposes the registration settings should be stored in a function (method) called
    ''' <c>SetRegistrationParameters()</c> like in the following example:
    '''<example>Private Sub SetRegistrationParameters()
    '''    With MySoftReg
    '''        .ProgramID = "3XA"                      ' Unique three characters code defining your
    '''                                                ' application. You can create this code
    '''                                                ' with an utility called "KeyGen.exe" provided
    '''                                                ' with 'SoftReg-Copy'.
    '''        .GeneralKey = "6665AA55848834FFEE"      ' Hexadecimal 16-byte key to validate all 
    '''                                                ' applications without cycling (temporary keys).
    '''    End With
    '''End Sub</example>
    ''' </para>
    ''' </remarks>
    Function CheckFromSettings(ByVal waitingPeriod As Integer) As Boolean Implements IHDSoftReg.CheckFromSettings
        Dim _isThirdPartyCall As Boolean = True

        _Requestkey = GenerateRequestKey()

        Dim isNameEmpty As Boolean = String.IsNullOrEmpty(ProgramName3rdParty)
        If Not isNameEmpty Then
            Setting.Load(ProgramName3rdParty)
        ElseIf isNameEmpty = _isThirdPartyCall Then
            Setting.Load("")
        End If
        CheckFromSettings_Partial(waitingPeriod)
        Return IsOk
    End Function
    ''' <summary>
    ''' Checks the actual application with the actual <see cref="Requestkey"/> and <see cref="Answerkey"/> from the
    ''' current setting file.
    ''' </summary>
    ''' <param name="waitingPeriod">Defines the period of demo versions possible for each new computer (hardware).</param>
    ''' <returns>Returns <b>True</b> if the registration is valid; otherwise the return value is <b>False</b>.</returns>
    ''' <remarks>
    ''' <para>Use this method if you want to define the waiting period within the executing mode. <paramref name="waitingPeriod"/>
    ''' must be a positive integer value to set the Demo- or Testuse between two demo versions of a software product.</para>
    ''' <para>A technically specific area of the Checkmethod is the line with the call of <c>Setting.Load()</c>. Every settingfile
    ''' has its own name. The name is the name of the main assembly always attached the extension ".xml".
    ''' Especially with class libraries a delicate situation can occur because if the Requestkey must be managed in the setting
    ''' file of the application which has running the class library <c>SoftwareRegistration.Check()</c> was called. 
    ''' Without the parameter this problem isn't solveable because the class library can't know the name of the parent
    ''' application.</para>
    ''' <para>A new feature of the Check method is the exact way of proceeding. The information of the setting file will be used
    ''' only if no value is stored within the property <c>AnswerKey</c> in the section <c>ProductKey</c>. If the 
    ''' stored answerkey is wrong or will be exported from an older source (e.g. after an update of a commercial valid program) 
    ''' the validity will be turned back to "demo" until <c>waitingPeriod</c> expires or a vailid answer- and requestkey will
    ''' be found.</para>
    ''' </remarks>
    Function CheckFromSettings(ByVal waitingPeriod As Integer, Optional ByVal ProgramName3rdParty As String = "") As Boolean Implements IHDSoftReg3rdParty.CheckFromSettings
        _Requestkey = GenerateRequestKey()
        Setting.Load(ProgramName3rdParty)
        CheckFromSettings_Partial(waitingPeriod)
        Return IsOk
    End Function
    Private Sub CheckFromSettings_Partial(ByVal waitingPeriod As Integer)
        Dim answerkey As String = CStr(Setting.GetValue("ProductKey", "AnswerKey", _Requestkey, _
                                                        String.Empty))
        If answerkey.Length > 0 Then
            Check(answerkey)
        Else
            answerkey = CStr(Setting.GetValue("ProductKey", "AnswerKey", String.Empty))
            If answerkey.Length > 0 Then
                Setting.Delete("ProductKey", "AnswerKey")
                Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, answerkey)
                Check(answerkey)
                If Not Me.IsOk Then
                    If Not Me.IsKeysOk Then
                        SetWaitingPeriod(waitingPeriod)
                    End If
                End If
            Else
                SetWaitingPeriod(waitingPeriod)
            End If
            Select Case If(String.IsNullOrEmpty(ProgramName3rdParty), 0, 1)
                Case 0 : Save()
                Case 1 : Save(Setting.m_FileName)
            End Select
        End If
    End Sub
    Public Sub New()
        Dim u As New System.Uri(GetType(SoftwareRegistration).Assembly.CodeBase)
        Dim path As String = u.LocalPath
        Dim file As New IO.FileInfo(path)
        _Drive = file.DirectoryName.Substring(0, 3)
        If Not _Drive.IndexOf(":\") = 1 Then
            _Drive = "C:\"
        End If
    End Sub
    Private Function GenerateRequestKey() As String
        _Serial_Festplatte = LocalHarddriveSerial()
        Return String.Format("{0}-{1}-{2}{3}",
               Left(_Serial_Festplatte, 4),
               Right(_Serial_Festplatte, 4),
               _ProgramID,
               Pruefzeichen_Code(_Serial_Festplatte & _ProgramID))
    End Function
    Private Function LocalHarddriveSerial() As String
        Dim m_serial_als_Long As Integer
        Dim m_serial_als_String As String = String.Empty
        LaufwerksInfo(Left(_Drive, 2), m_serial_als_Long, m_serial_als_String)
        ' Umrechnung des SerialNo-Parameters von Long nach Hexadecimal
        LocalHarddriveSerial = Hex(m_serial_als_Long)
        Dim Zaehler As Integer
        For Zaehler = 1 To (m_int_Const_DriveSerial - Len(LocalHarddriveSerial))
            LocalHarddriveSerial = "0" & LocalHarddriveSerial
        Next

    End Function
    Sub LaufwerksInfo(ByVal Drive As String, ByRef SerialNo As Integer, ByRef VolName As String)
        Dim retval As String

        retval = Space(255)
        VolName = Space(255)

        If Len(Drive) < 2 Then
            Drive = Drive & ":"
        End If
        If Len(Drive) < 3 Then
            Drive = Drive & "\"
        End If
        GetVolumeInformation(Left(Drive, 3), VolName, Len(VolName), SerialNo, 0, _
                0, retval, Len(retval))
        If InStr(VolName, vbNullChar) > 0 Then VolName = Left(VolName, InStr(VolName, vbNullChar) - 1)
    End Sub
    Function Pruefzeichen_Code(ByVal Code As String) As String
        Dim ThisDigit As Integer
        ThisDigit = Pruefsumme_Code(Code) Mod 36
        If ThisDigit > 9 Then
            ThisDigit = ThisDigit + 55
            Pruefzeichen_Code = Chr(ThisDigit)
        Else
            Pruefzeichen_Code = CStr(ThisDigit)
        End If
    End Function
    Function Pruefsumme_Code(ByVal Code As String) As Integer
        '--------------------------------------------------------------------------
        'Berechnet die Prüfsumme aller Stellen des Codes
        Dim AscCode As Integer
        Dim HexCode As Integer
        Dim Summe As Integer
        Dim ZaMal As Integer
        Code = Replace(Code, "-", "", 1, -1, CompareMethod.Text)
        For ZaMal = 0 To Code.Length - 1
            If IsNumeric(Code.Substring(ZaMal, 1)) Then
                ' Ziffern einfach multiplizieren und dann addieren
                Summe = CInt(Summe + _Gewichtung(ZaMal) * Val(Code.Substring(ZaMal, 1)))
            Else
                ' Buchstaben mit Ascii-Gewichtung  multiplizieren und dann addieren
                AscCode = Convert.ToInt32(Convert.ToChar(Code.Substring(ZaMal, 1).ToUpper))
                If AscCode < 65 Or AscCode > 70 Then
                    Return -1
                End If
                HexCode = Convert.ToInt32(Convert.ToUInt32(Code.Substring(ZaMal, 1), _
                                          m_int_Const_Hexadezimal))
                Summe = Summe + _Gewichtung(ZaMal) * HexCode
            End If
        Next
        Return Summe

    End Function
    Public Enum RegKeyVerifikation As Integer
        RegKey_OK = 0
        RegKey_Falsche_Länge = 1
        RegKey_Falsche_Prüfsumme = 2
        Regkey_Falsches_Prüfzeichen = 4
        RegKey_Nicht_für_dieses_Laufwerk = 8
        RegKey_GeneralError = 16
    End Enum


    ''' <summary>
    ''' This functions checks the validity of the <c>Request_Key</c> and the <c>Answer_Key</c>.
    ''' </summary>
    ''' <param name="Request_Key">Contains the Requestkey for check.</param>
    ''' <param name="Answer_Key">Contains the answerkey for check.</param>
    ''' <returns>Returns RegKeyVerifikation.RegOK, if the check was successfull; otherwise the return value is
    ''' difference from RegKeyVerifikation.RegOK value.</returns>
    ''' <remarks><para>Call this method if you want to check a Requestkey and its answerkey.</para></remarks>
    Function VerifyRegKey(ByVal Request_Key As String, ByVal Answer_Key As String) As RegKeyVerifikation
        ' Funktion gibt beim erfolgreichen Durchlauf aller Tests
        ' die Konstante RegKey_OK zurück, ansonsten einen oder Mehrere
        ' der u.a. Fehler-Flags
        Dim Request_key_Code As String
        Dim retValue As RegKeyVerifikation
        Dim CheckPruefzeichen As String
        Try
            ' Test ob es sich um den allgemeingültigen Key handelt!
            If IsEqualGeneralKey(Answer_Key) Then
                Return RegKeyVerifikation.RegKey_OK
            End If
            ' Test ob die Keys die richtige Länge haben:
            If Request_Key.Length <> 14 Or _
                            Answer_Key.Length <> 9 Then
                retValue = RegKeyVerifikation.RegKey_Falsche_Länge
                Return retValue
            End If

            ' Checksumme des Answerkeys verifizieren:
            ' Bindestriche aus dem Code entfernen!
            Request_key_Code = Replace(Answer_Key, "-", "")
            ' Prüfziffer über übriggebliebene Ziffern berechnen, gleichzeitig abtrennen:
            CheckPruefzeichen = Right(Request_key_Code, 1)
            Request_key_Code = Left(Request_key_Code, Len(Request_key_Code) - 1)

            ' Überprüfung und vergleich mit tatsächlicher Prüfsumme
            If CheckPruefzeichen <> Pruefzeichen_Code(Request_key_Code) Then
                retValue = retValue Or RegKeyVerifikation.Regkey_Falsches_Prüfzeichen
            End If

            'Prüfsumme des Requestkeys verifizieren:

            ' Bindestriche aus dem Code entfernen!
            Request_key_Code = Replace(Request_Key, "-", "")
            ' Prüfzeichen abtrennen, Rest berechnen:
            CheckPruefzeichen = Mid(Request_key_Code, 12, 1)
            Request_key_Code = Left(Request_key_Code, Len(Request_key_Code) - 1)
            ' Prüfsumme:
            Dim cs As Integer = Pruefsumme_Code(Request_key_Code)
            Try
                ' Checksumme im Answer_Key
                Dim Check As Integer = CInt("&H" & Mid(Answer_Key, 1, 3))
                If cs - Check <> 0 Then
                    retValue = retValue Or RegKeyVerifikation.RegKey_Falsche_Prüfsumme
                End If
            Catch ex As Exception
                retValue = retValue Or RegKeyVerifikation.RegKey_Falsche_Prüfsumme
            End Try


            ' Prüfzeichen Code überprüfen
            If CheckPruefzeichen <> Pruefzeichen_Code(Request_key_Code) Then
                retValue = retValue Or RegKeyVerifikation.Regkey_Falsches_Prüfzeichen
            End If
            ' Drive Serialnumber testen, ob der Key für dieses Laufwerk ist:
            If Mid(Request_key_Code, 1, 8) <> LocalHarddriveSerial() Then
                retValue = retValue Or RegKeyVerifikation.RegKey_Nicht_für_dieses_Laufwerk
            End If
            Return retValue

        Catch ex As Exception
            Return RegKeyVerifikation.RegKey_GeneralError
        End Try
    End Function
    ''' <summary>
    ''' Counts the remaining days until the validity of the answerkey (<c>AnswerKey</c>) will expire.
    ''' </summary>
    ''' <param name="AnswerKey">Contains the answerkey from which the remaining must be calculated.</param>
    ''' <returns>Returns the remaining days until the expiration date of the answerkey will be reached.</returns>
    ''' <remarks>
    ''' <para>There a two ways to validate an AnswerKey:</para>
    ''' <list type="1">
    ''' <item>
    ''' <term>Domain individual answerkey</term>
    ''' <description> This key type is bound to one specific combination of a Requestkey and its Answerkey. After the process of
    ''' validation the key will give the possibility to calculated and counted the remaining terms of validity.</description>
    ''' </item>
    ''' <item>
    ''' <term><b>Accordance with the <c>ProgrammID</c> and <c>GeneralKey</c> independent answerkey.</b></term>
    ''' <description>This key type is bound to one specific <c>ProgrammID</c> and one certain <c>GeneralKey</c>.
    ''' Therefore a certain combination of this parameters is an spezific entry within the software validation code
    ''' and varies for each product The principal format of this answerkey is
    ''' <code>NormalKey="MD5Hash(Generalkey)".</code> Answerkeys with this format are valid only for one year.</description>
    ''' </item>
    ''' </list>
    ''' <note type="important">Both answerkeys work independent as shown above and can not be mixed with each other.
    ''' Furthermore they were independent to the domain (Identifiom) too.</note>
    ''' </remarks>
    Public Function TageRestlaufzeit(ByVal AnswerKey As String) As Integer
        If Not String.IsNullOrEmpty(_Answerkey) Then
            If Not _Answerkey.StartsWith("DEMO") Then
                If Not _Answerkey.Contains("-") Then
                    If IsEqualGeneralKey(AnswerKey) Then
                        Return 365
                    End If
                End If
            End If
        End If
        Return AblaufDatumAusAnswerKey(AnswerKey).Subtract(Date.Now).Days
    End Function
    Public Function AblaufDatumAusAnswerKey(ByVal Answer_Key As String) As Date
        If IsEqualGeneralKey(Answerkey) Then
            Return Date.Now.AddDays(365)
        Else
            Return _startDate.AddDays(Convert.ToInt32(Answer_Key.Substring(3, 1) & _
                                                      Answer_Key.Substring(5, 3), _
                                                    m_int_Const_Hexadezimal) + 1)
        End If
    End Function
    Public Function ProgrammIDAusRequestKey(ByVal RequestKey As String) As String
        ' Ermittelt die Programm-ID aus dem Requestkey
        ' normalerweise: XXXX-XXXX-YYYZ
        ' XXXX-XXXX = Drive_Serial
        ' YYY       = Programm-Identifikation
        ' Z         = Prüfzeichen
        If RequestKey.Length <> 14 Then
            Return ""
        End If
        Return Left(Right(RequestKey, 4), 3)
    End Function
    Private Function IsEqualGeneralKey(ByVal Answer_Key As String) As Boolean
        If _GeneralKey.Length = 0 Then
            Return False
        ElseIf _GeneralKey = Answerkey AndAlso Not IsHexValue(_GeneralKey) Then
            Return True
        ElseIf _GeneralKey.Length Mod 2 <> 0 Then
            Return False
        Else
            Dim inputBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(Answer_Key)
            Dim md5Bytes As Byte() = New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(inputBytes)
            Dim gk As Byte() = New Byte(CInt(_GeneralKey.Length / 2 - 1)) {}
            If gk.Length = md5Bytes.Length Then
                Dim i As Integer
                For i = 0 To gk.Length - 1
                    If gk(i) = md5Bytes(i) Then
                        Continue For
                    End If
                    Exit For
                Next i
                If i = gk.Length Then
                    Return True
                End If
            End If
            Return False
        End If
    End Function
    Private Function IsHexValue(ByVal value As String) As Boolean
        If Not String.IsNullOrEmpty(value) Then
            If value.Contains("-") Then
                If value.Length Mod 2 <> 0 Then
                    Return False
                Else
                    ' Wandle GeneralKey in Hex-(Byte) um
                    Dim gk As Byte() = New Byte(CInt(value.Length / 2 - 1)) {}
                    For i As Integer = 0 To value.Length - 1 Step 2
                        Try
                            gk(CInt(i / 2)) = CByte(Convert.ToInt32(value.Substring(i, 2), m_int_Const_Hexadezimal))
                        Catch ex As FormatException
                            Return False
                        Catch ex As OverflowException
                            Return False
                        Catch ex As Exception
                            Return False
                        End Try
                    Next i
                    Return True
                End If
            Else
                Return False
            End If
        End If
        Return False
    End Function
    Public Function GetAnswerKeyForeign(ByVal foreignRequestKey As String, ByVal expirationDate As Date) As String Implements IHDSoftReg.GetAnswerKeyForeign

        ' Wandelt ein Ablaufdatum und den Requestkey des Fremdprogramms
        ' in den kompletten AnswerKey um.

        Dim dat As Date = expirationDate

        foreignRequestKey = Replace(foreignRequestKey, "-", "", 1, -1, CompareMethod.Text)
        Dim cs As Integer = Pruefsumme_Code(foreignRequestKey.Substring(0, foreignRequestKey.Length - 1))

        Dim ex As TimeSpan = dat.AddDays(-1) - _startDate       ' Gestriges Ablaufdatum sichert mindestens einen Tag Laufzeit
        Dim exp As String = Convert.ToString(cs, m_int_Const_Hexadezimal).ToUpper                  ' Prüfsumme
        exp = exp & Convert.ToString(ex.Days, m_int_Const_Hexadezimal).ToUpper       ' Umgerechnete Ablaufdatumzahl
        exp = exp & Pruefzeichen_Code(exp)     ' Prüfziffer 
        Return exp.Insert(4, "-")
    End Function
    Public Sub Save() Implements IHDSoftReg.Save
        Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, Answerkey)
        Setting.Save("")
    End Sub

    Public Sub Save(ByVal FileName As String) Implements IHDSoftReg.Save
        Setting.m_FileName = FileName
        Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, Answerkey)
        Setting.Save(FileName)
    End Sub
End Class
