''' <summary>
''' The licence check of SellaVia.SoftReg. Each check from settings uses a program name of its
''' own, so it reads its own settings file. No test makes a valid answer key.
''' </summary>
<Collection("SoftReg")>
Public Class SoftwareRegistrationTests

    Friend Shared Function CheckedFromSettings(ByVal waitingPeriod As Integer, ByVal programName As String) As SoftwareRegistration
        Dim sr As New SoftwareRegistration("271", "")
        DirectCast(sr, IHDSoftReg3rdParty).CheckFromSettings(waitingPeriod, programName)
        Return sr
    End Function

    <Fact>
    Public Sub Requestkey_IsVolumeSerialProgramIdAndCheckCharacter()
        Dim sr As New SoftwareRegistration("271", "")

        Dim key As String = sr.Requestkey

        Assert.Matches("^[0-9A-F]{4}-[0-9A-F]{4}-271[0-9A-Z]$", key)
        Assert.Equal(key, sr.Requestkey)
    End Sub

    <Fact>
    Public Sub CheckFromSettings_NoStoredKey_GrantsDemoPeriodAndStoresIt()
        Dim sr As SoftwareRegistration = CheckedFromSettings(3, "SoftRegTests.Demo")

        Assert.True(sr.IsOk)
        Assert.True(sr.IsDemoVersion)
        Assert.InRange(sr.RemainingTerm, 3, 4)
        ' The second check reads the stored DEMO key back; a new waiting period of -10 would be over.
        Dim again As SoftwareRegistration = CheckedFromSettings(-10, "SoftRegTests.Demo")
        Assert.True(again.IsOk)
        Assert.Equal(sr.Answerkey, again.Answerkey)
    End Sub

    <Fact>
    Public Sub CheckFromSettings_WaitingPeriodAlreadyOver_IsNotOk()
        Dim sr As SoftwareRegistration = CheckedFromSettings(-10, "SoftRegTests.Over")

        Assert.False(sr.IsOk)
        Assert.False(sr.IsDateOk)
    End Sub

    <Fact>
    Public Sub Check_MalformedOrForeignAnswerKey_LocksTheDemo()
        Dim sr As SoftwareRegistration = CheckedFromSettings(3, "SoftRegTests.WrongKey")

        Assert.Equal(SoftwareRegistration.RegKeyVerifikation.RegKey_Falsche_Länge, sr.VerifyRegKey(sr.Requestkey, "1234"))
        Assert.False(sr.Check("1234"))
        Assert.False(sr.IsKeysOk)
        ' Right length and check character, but the answer to request key 0000-0000-0000.
        Assert.False(sr.Check("0000-0000"))
        Assert.False(sr.IsKeysOk)
    End Sub

    <Fact>
    Public Sub ProgrammIDAusRequestKey_GivesIdOrEmptyForWrongLength()
        Dim sr As New SoftwareRegistration("271", "")

        Assert.Equal("271", sr.ProgrammIDAusRequestKey(sr.Requestkey))
        Assert.Equal("", sr.ProgrammIDAusRequestKey("1234"))
    End Sub

End Class
