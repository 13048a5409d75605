''' <summary>
''' The registration form inside the splash, from the DEMO state or a waiting period already over.
''' Only wrong answer keys are typed.
''' </summary>
<Collection("SoftReg")>
Public Class frmRegistrationTests

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searches all nested controls by name and takes the first match; if there is no match, it
        ' throws and the test fails.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub DemoPeriod_WrongKeyKeepsLocked_StartRaisesStart()
        ' A waiting period of 3 with a program name that no other test uses gives the DEMO state.
        Dim sr As SoftwareRegistration = SoftwareRegistrationTests.CheckedFromSettings(3, "SoftRegTests.FormDemo")
        Dim unlocked As Boolean = False
        Dim started As Boolean = False

        Using f As New frmRegistration(sr, True, False, True, False, "")
            AddHandler f.UnLock, Sub() unlocked = True
            AddHandler f.Start, Sub() started = True
            ' Show makes the buttons visible, which PerformClick needs before it raises Click.
            f.Show()
            Dim start As Button = Find(Of Button)(f, "btnStart")

            Assert.Equal(sr.Requestkey, Find(Of TextBox)(f, "txtRequestKey").Text)
            ' The key has the length of an answer key but is still wrong.
            Find(Of TextBox)(f, "txtAnswerKey").Text = "1234-5678"
            Find(Of Button)(f, "btnCheck").PerformClick()
            Assert.False(unlocked)
            ' A wrong key neither unlocks nor ends the running demo.
            Assert.True(sr.IsOk)
            Assert.True(sr.IsDemoVersion)
            Assert.True(start.Enabled)
            start.PerformClick()
            Assert.True(started)
        End Using
    End Sub

    <Fact>
    Public Sub WaitingPeriodOver_StartDisabled_WrongKeyRaisesNoUnLock()
        ' -10 puts the end of the waiting period in the past.
        Dim sr As SoftwareRegistration = SoftwareRegistrationTests.CheckedFromSettings(-10, "SoftRegTests.FormOver")
        Dim unlocked As Boolean = False

        Using f As New frmRegistration(sr, True, False, True, False, "")
            AddHandler f.UnLock, Sub() unlocked = True
            f.Show()

            Assert.False(Find(Of Button)(f, "btnStart").Enabled)
            Find(Of TextBox)(f, "txtAnswerKey").Text = "1234-5678"
            Find(Of Button)(f, "btnCheck").PerformClick()
            ' The same wrong key as in the DEMO case raises no UnLock, even when the form cannot
            ' start.
            Assert.False(unlocked)
        End Using
    End Sub

End Class
