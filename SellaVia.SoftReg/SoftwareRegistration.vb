Imports SellaVia.SoftReg.Internal
Imports System.Security.Cryptography


''' <summary>
''' Builds a request key from the volume serial of the program's drive and a program ID, then
''' verifies answer keys against it. It keeps the results of the latest Check call in IsOk,
''' IsKeysOk, IsDateOk, RemainingTerm and ExpirationDate.
''' </summary>
Public Class SoftwareRegistration
    Implements IHDSoftReg3rdParty

    ''' <summary>
    ''' Width of the hex volume serial. LocalHarddriveSerial pads to this width, and these eight
    ''' characters open every request key.
    ''' </summary>
    Const m_int_Const_DriveSerial As Integer = 8
    Const m_int_Const_Hexadezimal As Integer = 16
    Dim _Answerkey As String = String.Empty
    Dim _Requestkey As String = String.Empty
    ''' <summary>
    ''' Check resets this to the current time before it evaluates a key.
    ''' </summary>
    Dim _ExpirationDate As DateTime = DateTime.Now
    Dim _GeneralKey As String = String.Empty

    Dim _IsOk As Boolean = False
    Dim _IsKeysOk As Boolean = False
    Dim _IsDateOk As Boolean = False
    Dim _ProgramID As String = String.Empty
    Dim _RemainingTerm As Integer = 0
    ''' <summary>
    ''' Root of the drive the assembly runs from, set by the constructor, e.g. "D:\". Only its first
    ''' two characters are passed on to LaufwerksInfo.
    ''' </summary>
    Dim _Drive As String = String.Empty
    Dim _Serial_Festplatte As String
    ''' <summary>
    ''' Per-position multipliers for Pruefsumme_Code: the character at index i is weighted by entry
    ''' i, so a code may have at most 12 characters once dashes are removed.
    ''' </summary>
    Dim _Gewichtung() As Integer = New Integer() {3, 5, 7, 11, 13, 17, 19, 23, 29, 31, 37, 41}
    Dim _ProgramName3rdParty As String = String.Empty
    ''' <summary>
    ''' Day zero for the runtime field of answer keys: GetAnswerKeyForeign stores days counted from
    ''' here, and AblaufDatumAusAnswerKey adds them back.
    ''' </summary>
    Dim m_StartDatum As New Date(1970, 1, 1)
    Dim m_MaxDatum As New Date(2015, 12, 31)
    Private m_IsDemoVersion As Boolean
    Dim _exitCode As Integer

    ' Diese Win32-Defs werden zur Serialnummer-Abfrage benötigt:
    ' Technisch sollte hier Long statt Integer verwendet werden,
    ' dieses ist aber mit 32bit-Width identisch
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias _
        "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, _
                ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, _
                ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, _
                ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    ''' <summary>
    ''' Values are powers of two so VerifyRegKey can combine failures with Or; 2 Or 8 = 10 means a
    ''' wrong checksum and a different drive. Wrong length and general error are returned alone.
    ''' </summary>
    Public Enum RegKeyVerifikation As Integer
        RegKey_OK = 0
        RegKey_Falsche_Länge = 1
        RegKey_Falsche_Prüfsumme = 2
        Regkey_Falsches_Prüfzeichen = 4
        RegKey_Nicht_für_dieses_Laufwerk = 8
        RegKey_GeneralError = 16
    End Enum

    ''' <summary>
    ''' True when the latest Check found DEMO in the answer key, as written by SetWaitingPeriod.
    ''' </summary>
    Public ReadOnly Property IsDemoVersion() As Boolean Implements IHDSoftReg.IsDemoVersion
        Get
            Return m_IsDemoVersion
        End Get
    End Property

    Public Sub New()
        Dim caUrl As System.Uri
        Dim strLocalPath, strAssemblyFileName As String
        Dim fi As System.IO.FileInfo

        'hack um rauszubekommen auf welchem laufwerk das programm ausgeführt wird.
        caUrl = New System.Uri(GetType(SellaVia.SoftReg.SoftwareRegistration).Assembly.CodeBase)
        strLocalPath = caUrl.LocalPath
        fi = New System.IO.FileInfo(strLocalPath)
        strAssemblyFileName = fi.DirectoryName
        ' For a program in D:\Apps\Tool the directory gives "D:\". A UNC path such as \\srv\share
        ' gives "\\s", fails the test below and falls back to C:\.
        _Drive = strAssemblyFileName.Substring(0, 3)

        If (Not (_Drive.IndexOf(":\") = 1)) Then
            _Drive = "C:\"
        End If
    End Sub

    Public Sub New(ByVal programID As String, ByVal generalKey As String)
        ' Runs the parameterless constructor first, so _Drive is set before any request key is
        ' built.
        Me.New()
        Me.ProgramID = programID
        Me.GeneralKey = generalKey
    End Sub

    ''' <summary>
    ''' 0000-0000-000p
    ''' </summary>
    Private Function GenerateRequestKey() As String

        _Serial_Festplatte = Me.LocalHarddriveSerial
        ' With serial 1A2B3C4D and program ID 123, the check sum of 1A2B3C4D123 is 1008, and 1008
        ' Mod 36 = 0. That gives 1A2B-3C4D-1230, whose 14 characters VerifyRegKey and
        ' ProgrammIDAusRequestKey rely on.
        Return String.Format("{0}-{1}-{2}{3}", Left(_Serial_Festplatte, 4), Right(_Serial_Festplatte, 4), _ProgramID, Me.Pruefzeichen_Code(_Serial_Festplatte & _ProgramID))
    End Function

    ''' <summary>
    ''' Gets the volume serial number of the drive on which the program runs
    ''' </summary>
    ''' <returns>00000000</returns>
    Private Function LocalHarddriveSerial() As String
        Dim SerialNo As Integer
        Dim VolName As String = String.Empty
        ' Only the drive letter and colon are passed; LaufwerksInfo appends the backslash.
        Me.LaufwerksInfo(Left(_Drive, 2), SerialNo, VolName)
        ' Hex of a negative Integer yields all eight two's-complement digits, so only smaller
        ' serials are left-padded, e.g. &H1234 becomes 00001234.
        Dim m_str_Serial As String = Hex(SerialNo)
        Dim l_int_Pad As Integer = m_int_Const_DriveSerial - Len(m_str_Serial)
        For i As Integer = 1 To l_int_Pad
            m_str_Serial = "0" & m_str_Serial
        Next

        Return m_str_Serial

    End Function

    Public Sub LaufwerksInfo(ByVal Drive As String, ByRef SerialNo As Integer, ByRef VolName As String)
        Dim FST As String

        ' The API writes into these preallocated 255-character buffers, and their lengths are
        ' passed as the buffer sizes.
        FST = Space(255)
        VolName = Space(255)
        ' Normalises "C", "C:" and "C:\" alike to "C:\".
        If Len(Drive) < 2 Then Drive = Drive & ":"
        If Len(Drive) < 3 Then Drive = Drive & "\"
        GetVolumeInformation(Left(Drive, 3), VolName, Len(VolName), SerialNo, 0, 0, FST, Len(FST))
        ' Cuts the volume name at the first null character left in the buffer.
        If InStr(VolName, Chr(0)) > 0 Then VolName = Left(VolName, InStr(VolName, Chr(0)) - 1)
    End Sub

    Public Function Pruefzeichen_Code(ByVal Code As String) As String
        Dim Summe As Integer
        Dim Pruefzeichen As Integer

        Summe = Pruefsumme_Code(Code)
        ' Maps the sum onto 36 symbols: 0 to 9 stay digits, and 10 to 35 become A to Z through
        ' codes 65 to 90. Sum 53 gives 17, 17+55 = 72, "H". A sum of -1 from an invalid character
        ' returns "-1".
        Pruefzeichen = Summe Mod 36
        If Pruefzeichen <= 9 Then
            Return Pruefzeichen
        Else
            Pruefzeichen = Pruefzeichen + 55
            Return Chr(Pruefzeichen)
        End If
    End Function

    Public Function Pruefsumme_Code(ByVal Code As String) As Integer
        Dim l_int_Chr As Integer
        Dim l_int_Curr As Integer

        ' Dashes are removed first, so the weights follow the positions of the bare code.
        Code = Replace(Code, "-", "", 1, -1, CompareMethod.Text)

        l_int_Chr = 0
        l_int_Curr = 0


        For l_int_Index As Integer = 0 To (Code.Length - 1) Step 1
            ' Digits add weight times value; for "1A" the sum is 3*1 + 5*10 = 53.
            If IsNumeric(Code.Substring(l_int_Index, 1)) Then
                ' Zahl
                l_int_Curr = (l_int_Curr + (Me._Gewichtung(l_int_Index) * Val(Code.Substring(l_int_Index, 1))))
            Else
                l_int_Chr = Convert.ToInt32(Convert.ToChar(Code.Substring(l_int_Index, 1).ToUpper))
                ' Any non-digit outside A to F after upper-casing ends the sum with -1.
                If l_int_Chr < 65 Or l_int_Chr > 70 Then
                    Return -1
                End If
                ' The character is parsed in its original case as base 16, which accepts a to f as
                ' well.
                l_int_Chr = Convert.ToInt32(Convert.ToUInt32(Code.Substring(l_int_Index, 1), m_int_Const_Hexadezimal))
                l_int_Curr = (l_int_Curr + (Me._Gewichtung(l_int_Index) * l_int_Chr))
            End If
        Next

        Return l_int_Curr
    End Function

    ''' <summary>
    ''' Verifiziert den Registrierungskey, und zwar die Prüfsumme,
    ''' das Prüfzeichen und die Zuordnung des Keys( darf nur für
    ''' 1 Laufwerk zum Zugriff sein). Die Länge des Keys wird
    ''' auch geprüft.
    ''' </summary>
    ''' <param name="Request_Key">SSSS-SSSS-PPPR</param>
    ''' <param name="Answer_Key">ssst-tttp</param>
    ''' <returns>Kombination der festgestellten Fehler, RegKey_OK wenn der Key gültig ist</returns>
    ''' <remarks>
    ''' S: Seriennummer des Laufwerks
    ''' P: Programm-ID
    ''' R: Prüfzeichen des Request_Keys
    ''' s: Prüfsumme des Request_Keys als Hexzahl
    ''' t: Laufzeit in Tagen als Hexzahl
    ''' p: ein Prüfzeichen
    ''' </remarks>
    Public Function VerifyRegKey(ByVal Request_Key As String, ByVal Answer_Key As String) As RegKeyVerifikation
        Dim l_str_ser As String
        Dim l_str_Chk As String
        Dim l_int_Sum As Integer
        Dim l_int_Erg As RegKeyVerifikation

        Try
            ' General Key Check
            If Me.IsEqualGeneralKey(Answer_Key) Then
                Return RegKeyVerifikation.RegKey_OK
            End If

            '1. Schritt: Prüfen der Länge
            If (Request_Key.Length <> 14) Or (Answer_Key.Length <> 9) Then
                'Key ungültig, falsche Länge
                l_int_Erg = RegKeyVerifikation.RegKey_Falsche_Länge
                Return l_int_Erg
            End If

            '2. Schritt: Prüfen des Answerkeys
            'Prüfzeichen des Answerkeys prüfen( letztes Zeichen)
            l_str_ser = Replace(Answer_Key, "-", "")
            ' Without its dash the answer has 8 characters; the last is the check character over
            ' the first 7.
            l_str_Chk = Right(l_str_ser, 1)
            l_str_ser = Left(l_str_ser, Len(l_str_ser) - 1)
            If l_str_Chk <> Pruefzeichen_Code(l_str_ser) Then
                'Key ungültig, falsches Prüfzeichen
                l_int_Erg = (l_int_Erg Or RegKeyVerifikation.Regkey_Falsches_Prüfzeichen)
            End If

            '3. Schritt dann Request_Key separieren
            'Prüfzeichen des Request_Keys prüfen( letztes Zeichen)
            l_str_ser = Replace(Request_Key, "-", "")
            ' Without dashes the request has 12 characters: 8 of serial, 3 of program ID and the
            ' check character in 12th place.
            l_str_Chk = Mid(l_str_ser, 12, 1)
            l_str_ser = Left(l_str_ser, Len(l_str_ser) - 1)

            '4. Schritt: Prüfsumme des Answer_Key (die ersten 3 Hexziffern) mit
            'der Prüfsumme des Request_Key vergleichen
            l_int_Sum = Pruefsumme_Code(l_str_ser)
            Try
                ' The first three answer characters hold the request checksum in hex. An
                ' unparsable value throws and is counted as a checksum failure.
                If l_int_Sum - CInt("&H" + Mid(Answer_Key, 1, 3)) <> 0 Then
                    l_int_Erg = (l_int_Erg Or RegKeyVerifikation.RegKey_Falsche_Prüfsumme)
                End If
            Catch
                l_int_Erg = (l_int_Erg Or RegKeyVerifikation.RegKey_Falsche_Prüfsumme)
            End Try


            ' Prüfzeichen des Request_Keys prüfen
            If l_str_Chk <> Pruefzeichen_Code(l_str_ser) Then
                'Key ungültig, falsches Prüfzeichen
                l_int_Erg = (l_int_Erg Or RegKeyVerifikation.Regkey_Falsches_Prüfzeichen)
            End If

            'Schritt-5: Seriennummer des Laufwerks vergleichen
            If (Mid(l_str_ser, 1, 8) = Me.LocalHarddriveSerial) = False Then
                ' The 8-character serial at the start of the request must match the drive serial
                ' that LocalHarddriveSerial reads now.
                l_int_Erg = (l_int_Erg Or RegKeyVerifikation.RegKey_Nicht_für_dieses_Laufwerk)
            End If
            ' Zero means every check passed.
            Return l_int_Erg

        Catch ex As Exception
            ' Any exception raised during the checks is reported as RegKey_GeneralError alone.
            Return RegKeyVerifikation.RegKey_GeneralError
        End Try
    End Function

    ''' <summary>
    ''' Anzahl der Tage bis zum Ablaufdatum des Answer-Keys
    ''' </summary>
    ''' <returns>Anzahl Tage, 0 oder weniger wenn der Key abgelaufen ist</returns>
    Public Function TageRestlaufzeit(ByVal AnswerKey As String) As Integer
        ' The general-key shortcut applies only when the stored _Answerkey is non-empty, lacks a
        ' DEMO prefix and has no dash. The match itself is tested on the AnswerKey argument.
        If (Not String.IsNullOrEmpty(_Answerkey) AndAlso Not _Answerkey.StartsWith("DEMO") AndAlso Not _Answerkey.Contains("-")) Then
            'General Key Check
            If Me.IsEqualGeneralKey(AnswerKey) Then Return 365
        End If
        ' TimeSpan.Days truncates toward zero: an expiry 3.5 days ahead gives 3, and one half a
        ' day past gives 0.
        Return Me.AblaufDatumAusAnswerKey(AnswerKey).Subtract(DateTime.Now).Days
    End Function


#Region "Key Verifizieren"

    Public Function AblaufDatumAusAnswerKey(ByVal Answer_Key As String) As Date
        Dim l_int_Runtime As Integer

        ' This test reads the stored Answerkey property, not the Answer_Key argument.
        If Me.IsEqualGeneralKey(Answerkey) Then
            Return DateTime.Now.AddDays(365)
        Else
            ' The runtime digits are at index 3 and indexes 5 to 7, around the dash at 4. For
            ' 5A34-E20M they read 4E20 = 20000, plus the day GetAnswerKeyForeign subtracted,
            ' giving 20001.
            l_int_Runtime = Convert.ToInt32(Answer_Key.Substring(3, 1) & Answer_Key.Substring(5, 3), m_int_Const_Hexadezimal) + 1
            Return m_StartDatum.AddDays(l_int_Runtime)
        End If
    End Function

    Public Function ProgrammIDAusRequestKey(ByVal RequestKey As String) As String
        If (RequestKey.Length <> 14) Then
            Return ""
        End If
        ' From 1A2B-3C4D-1230 the last four characters are 1230, and their first three, 123, are
        ' the program ID.
        Return Left(Right(RequestKey, 4), 3)
    End Function

#End Region

    ''' <summary>
    ''' Accepts only non-empty, even-length strings that contain a dash and whose two-character
    ''' pairs all parse as base 16. Any parse exception yields False.
    ''' </summary>
    Private Function IsHexValue(ByVal value As String) As Boolean
        If (String.IsNullOrEmpty(value)) Then
            Return False
        End If
        If (Not value.Contains("-")) Then
            Return False
        End If

        If value.Length Mod 2 <> 0 Then Return False
        ' value.Length / 2 is a Double, but the length is already known to be even, so the bound
        ' is exact.
        Dim retBytes As Byte() = New Byte(value.Length / 2 - 1) {}

        For i As Integer = 0 To value.Length - 1 Step 2
            Try
                retBytes(i >> 1) = CByte(Convert.ToInt32(value.Substring(i, 2), m_int_Const_Hexadezimal))
            Catch ex1 As FormatException
                Return False
            Catch ex2 As OverflowException
                Return False
            Catch ex3 As Exception
                Return False
            End Try
        Next

        Return True
    End Function

    ''' <summary>
    ''' Prüft, ob der Answer-Key dem generellen Zugriffskey entspricht
    ''' </summary>
    ''' <param name="Answer_Key">Answer-Key</param>
    Private Function IsEqualGeneralKey(ByVal Answer_Key As String) As Boolean
        ' An empty general key matches nothing.
        If (Me._GeneralKey.Length = 0) Then
            Return False
        End If
        ' Direct route: the stored Answerkey property equals the general key as plain text.
        If (Me._GeneralKey = Me.Answerkey AndAlso Not Me.IsHexValue(Me._GeneralKey)) Then
            Return True
        End If

        ' Checking for eventually GeneralUnlockCode
        'General Key Check
        If (Me._GeneralKey.Length Mod 2 <> 0) Then Return False

        ' Second route: the MD5 hash of the argument's ASCII bytes, which is 16 bytes long.
        Dim message As Byte() = System.Text.Encoding.ASCII.GetBytes(Answer_Key)
        Dim hashValue As Byte()

        Dim md5Hasher As New MD5CryptoServiceProvider()
        hashValue = md5Hasher.ComputeHash(message)

        Dim GeneraleKeyBytes As Byte()
        ReDim GeneraleKeyBytes(_GeneralKey.Length / 2 - 1)

        ' Only a 32-character general key gives a 16-byte array, so only then is the byte
        ' comparison made.
        If (GeneraleKeyBytes.Length = hashValue.Length) Then
            Dim i As Integer
            For i = 0 To GeneraleKeyBytes.Length - 1
                If (Not (GeneraleKeyBytes(i) = hashValue(i))) Then Exit For
            Next
            ' i reaches the array length only when the loop ended without Exit For, that is, when
            ' every byte matched.
            If (i = GeneraleKeyBytes.Length) Then Return True
        End If
        Return False
    End Function

#Region "public answer key generate"
    ''' <summary>
    ''' The answer is checksum hex, then runtime hex, then a check character, with a dash after the
    ''' fourth character. Checksum 1443 (5A3) and 20000 days (4E20) give 5A34E20, whose check sum is
    ''' 346; 346 Mod 36 = 22 and 22+55 = 77, "M", so the key is 5A34-E20M.
    ''' </summary>
    Public Function GetAnswerKeyForeign(ByVal foreignRequestKey As String, ByVal expirationDate As Date) As String Implements IHDSoftReg.GetAnswerKeyForeign
        '   //** Erstellen eines AnswerKeys zu einem Request_Key **
        '   //Die Prüfsumme wird als Hexzahl am Anfang des AnswerKeys abgelegt.
        '   //Danach wird in Hexadezimalzahl die Laufzeit in Tagen seit dem Startdatum abgelegt.
        '   //Am Ende folgt das Prüfzeichen.
        '   //Nach dem vierten Zeichen folgt ein Bindestrich. Er dient nur zur besseren Optik.
        Dim a_Date As Date = expirationDate
        foreignRequestKey = Replace(foreignRequestKey, "-", "", 1, -1, CompareMethod.Text)

        ' The request's last character, its own check character, is left out, so the sum covers
        ' serial and program ID as in VerifyRegKey.
        Dim l_int_Pruefsumme As Integer = Pruefsumme_Code(foreignRequestKey.Substring(0, foreignRequestKey.Length - 1))

        ' One day is taken off here and added back by AblaufDatumAusAnswerKey, so a midnight
        ' expirationDate comes back as the same date.
        Dim l_span_timespan As TimeSpan = a_Date.AddDays(-1) - m_StartDatum
        Dim l_str_AnswerKey As String = Convert.ToString(l_int_Pruefsumme, m_int_Const_Hexadezimal).ToUpper()
        l_str_AnswerKey = l_str_AnswerKey + Convert.ToString(l_span_timespan.Days, m_int_Const_Hexadezimal).ToUpper
        l_str_AnswerKey = l_str_AnswerKey + Pruefzeichen_Code(l_str_AnswerKey)
        Return l_str_AnswerKey.Insert(4, "-")
    End Function

#End Region

    Public Sub Save() Implements IHDSoftReg.Save
        ' The answer is stored under the current request key, the same key
        ' CheckFromSettings_Partial uses to read it back.
        Setting.SetValue("ProductKey", "AnswerKey", Me._Requestkey, Me.Answerkey)
        Setting.Save("")
    End Sub

    Public Sub Save(ByVal FileName As String) Implements IHDSoftReg.Save
        ' The name is kept in Setting.m_FileName, which CheckFromSettings_Partial later passes
        ' back to this overload.
        Setting.m_FileName = FileName
        Setting.SetValue("ProductKey", "AnswerKey", Me._Requestkey, Me.Answerkey)
        Setting.Save(FileName)
    End Sub

#Region "Properties & Methods"

    ''' <summary>
    ''' Prüfung des Lizenzschlüssels mit Hilfe des vorgegebenen Answer_Keys
    ''' </summary>
    ''' <param name="answerKey"></param>
    Public Function Check(ByVal answerKey As String) As Boolean Implements IHDSoftReg.Check
        ' Stores the answer and regenerates the request key from the current drive serial before
        ' checking.
        Me._Answerkey = answerKey
        Me._Requestkey = GenerateRequestKey()

        Return Me.Check(_Requestkey, _Answerkey)
    End Function

    Public Function Check() As Boolean Implements IHDSoftReg.Check
        ' Re-checks the stored _Answerkey against a freshly generated request key.
        Me._Requestkey = GenerateRequestKey()

        Return Me.Check(_Requestkey, _Answerkey)
    End Function

    Public Function Check(ByVal requestKey As String, ByVal answerKey As String) As Boolean
        ' All result state is reset first, so no result from an earlier call survives.
        _IsOk = False
        _IsDateOk = False
        _IsKeysOk = False
        Me._RemainingTerm = 0
        Me._ExpirationDate = DateTime.Now
        Dim realAnswerKey = answerKey

        If (realAnswerKey.Contains("DEMO")) Then
            Me.m_IsDemoVersion = True
            ' Removes the first four characters, the prefix that SetWaitingPeriod writes.
            realAnswerKey = realAnswerKey.Remove(0, 4)
        Else
            Me.m_IsDemoVersion = False
        End If

        ' Verification uses the stored _Requestkey; the requestKey argument itself is not read.
        _IsKeysOk = (Me.VerifyRegKey(Me._Requestkey, realAnswerKey) = RegKeyVerifikation.RegKey_OK)
        If _IsKeysOk Then
            Me._RemainingTerm = Me.TageRestlaufzeit(realAnswerKey)
            _IsDateOk = (_RemainingTerm > 0)
            Me._ExpirationDate = Me.AblaufDatumAusAnswerKey(realAnswerKey)
            ' Even a verified key fails when the program ID inside the request key differs from
            ' ProgramID.
            If (Not Me.ProgrammIDAusRequestKey(Me._Requestkey) = Me._ProgramID) Then
                _IsKeysOk = False
            End If
        End If

        ' IsOk needs both a valid key and at least one whole remaining day.
        _IsOk = (_IsDateOk And _IsKeysOk)

        Return _IsOk
    End Function

    Public Function CheckFromSettings() As Boolean Implements IHDSoftReg.CheckFromSettings
        ' Uses a default demo wait period of 3 days.
        Return CheckFromSettings(3)
    End Function

    ''' <summary>
    ''' Setzt eine DEMO-Wartezeit in Tagen, in der das Programm noch laufen kann, ohne dass der Benutzer einen Answer-Key eingegeben hat
    ''' </summary>
    ''' <param name="waitingPeriod"></param>
    Private Sub SetWaitingPeriod(ByVal waitingPeriod As Integer)
        Dim l_date_AblaufDatum As Date
        Dim l_str_Answerkey As String
        ' Expiry is midnight, waitingPeriod+1 days after today. For 3 that is four days after
        ' today's midnight, so a check at noon today gives RemainingTerm 3 (3.5 truncated).
        l_date_AblaufDatum = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day).AddDays(waitingPeriod + 1)
        ' The DEMO prefix makes Check set IsDemoVersion and strip the marker before verifying.
        l_str_Answerkey = String.Format("DEMO{0}", Me.GetAnswerKeyForeign(_Requestkey, l_date_AblaufDatum))
        Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, l_str_Answerkey)
        ' Checking at once fills IsOk, RemainingTerm and ExpirationDate from the new demo key.
        Me.Check(l_str_Answerkey)

    End Sub


    Public Function CheckFromSettings(ByVal waitingPeriod As Integer) As Boolean Implements IHDSoftReg.CheckFromSettings
        Dim l_bol_LoadFromDefaultFile As Boolean = True

        ' The request key must exist before loading, because stored answers are keyed by it.
        _Requestkey = GenerateRequestKey()

        ' Select Case on a Boolean: False means a third-party name is set and its settings are
        ' loaded. The True case, through l_bol_LoadFromDefaultFile, loads the default with an
        ' empty name.
        Select Case (String.IsNullOrEmpty(Me.ProgramName3rdParty))
            Case False
                Setting.Load(Me.ProgramName3rdParty)
            Case l_bol_LoadFromDefaultFile
                Setting.Load("")
        End Select

        CheckFromSettings_Partial(waitingPeriod)

        Return IsOk
    End Function

    Public Function CheckFromSettings(ByVal waitingPeriod As Integer, Optional ByVal ProgramName3rdParty As String = "") As Boolean Implements IHDSoftReg3rdParty.CheckFromSettings
        _Requestkey = GenerateRequestKey()

        ' Loads by the given name directly; an empty name is passed on unchanged.
        Setting.Load(ProgramName3rdParty)

        CheckFromSettings_Partial(waitingPeriod)

        Return IsOk
    End Function

    Private Sub CheckFromSettings_Partial(ByVal waitingPeriod As Integer)
        ' First looks for an answer stored under this request key.
        Dim l_str_Answerkey As String = CStr(Setting.GetValue("ProductKey", "AnswerKey", _Requestkey, String.Empty))

        ' An answer found under the request key is only checked; nothing is saved on this path,
        ' even when it has expired.
        If l_str_Answerkey.Length > 0 Then
            Check(l_str_Answerkey)
        Else
            ' Fallback: an answer stored without a request key.
            l_str_Answerkey = CStr(Setting.GetValue("ProductKey", "AnswerKey", String.Empty))
            If l_str_Answerkey.Length > 0 Then
                ' Moves the entry under the current request key, so the next run finds it in the
                ' first lookup.
                Setting.Delete("ProductKey", "AnswerKey")
                Setting.SetValue("ProductKey", "AnswerKey", _Requestkey, l_str_Answerkey)
                Check(l_str_Answerkey)
                ' IsOk implies IsKeysOk, so a demo period starts only when the key itself is
                ' invalid; a valid but expired key stays stored.
                If (Not IsOk AndAlso Not IsKeysOk) Then SetWaitingPeriod(waitingPeriod)
            Else
                ' With no stored answer at all, a demo period starts.
                SetWaitingPeriod(waitingPeriod)
            End If

            ' Saves to the third-party file when ProgramName3rdParty is set, otherwise to the
            ' default.
            Select Case If(Not String.IsNullOrEmpty(ProgramName3rdParty), True, False)
                Case True
                    Save(Setting.m_FileName)
                Case False
                    Save()
            End Select
        End If
    End Sub

#End Region


#Region "Properties"
    Public Property ProgramID() As String Implements IHDSoftReg.ProgramID
        Get
            Return Me._ProgramID
        End Get
        Set(ByVal value As String)
            Me._ProgramID = value
        End Set
    End Property

    Public ReadOnly Property Requestkey() As String Implements IHDSoftReg.Requestkey
        Get
            ' Each read regenerates the key, querying the volume serial again.
            Me._Requestkey = GenerateRequestKey()
            Return Me._Requestkey
        End Get
    End Property

    Public ReadOnly Property RemainingTerm() As Integer Implements IHDSoftReg.RemainingTerm
        Get
            Return Me._RemainingTerm
        End Get
    End Property


    ''' <summary>
    ''' Setting this does not re-run Check; the results change only when a Check overload runs.
    ''' </summary>
    Public Property Answerkey() As String Implements IHDSoftReg.Answerkey
        Get
            Return Me._Answerkey
        End Get
        Set(ByVal value As String)
            Me._Answerkey = value
        End Set
    End Property

    Public ReadOnly Property ExpirationDate() As DateTime Implements IHDSoftReg.ExpirationDate
        Get
            Return Me._ExpirationDate
        End Get
    End Property

    ''' <summary>
    ''' IsEqualGeneralKey compares answers with this key as plain text or through the MD5 route; an
    ''' empty value disables both.
    ''' </summary>
    Public Property GeneralKey() As String Implements IHDSoftReg.GeneralKey
        Get
            Return Me._GeneralKey
        End Get
        Set(ByVal value As String)
            Me._GeneralKey = value
        End Set
    End Property


    ''' <summary>
    ''' Like IsKeysOk and IsDateOk, reports the latest Check and is False before any Check runs.
    ''' </summary>
    Public ReadOnly Property IsOk() As Boolean Implements IHDSoftReg.IsOk
        Get
            Return Me._IsOk
        End Get
    End Property

    Public ReadOnly Property IsKeysOk() As Boolean Implements IHDSoftReg.IsKeysOk
        Get
            Return Me._IsKeysOk
        End Get
    End Property

    Public ReadOnly Property IsDateOk() As Boolean Implements IHDSoftReg.IsDateOk
        Get
            Return Me._IsDateOk
        End Get
    End Property


    ''' <summary>
    ''' When set, CheckFromSettings(waitingPeriod) loads this program's settings and
    ''' CheckFromSettings_Partial saves to Setting.m_FileName instead of the default.
    ''' </summary>
    Public Property ProgramName3rdParty() As String Implements IHDSoftReg3rdParty.ProgramName3rdParty
        Get
            Return Me._ProgramName3rdParty
        End Get
        Set(ByVal value As String)
            Me._ProgramName3rdParty = value

        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned here.
    ''' </summary>
    Public Property ExitCode() As Integer Implements IHDSoftReg3rdParty.ExitCode
        Get
            Return Me._exitCode
        End Get
        Set(ByVal value As Integer)
            Me._exitCode = value
        End Set
    End Property
#End Region
End Class  '''SoftwareRegistration
