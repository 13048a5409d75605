Public Class cHelperTests

    ''' <summary>
    ''' A session name given is classified; an empty one falls back to SessionName, unset here.
    ''' </summary>
    <Theory>
    <InlineData("ICA-tcp#1", "Citrix")>
    <InlineData("RDP-Tcp#0", "Terminal Server")>
    <InlineData("Console", "Local")>
    <InlineData("", "Local")>
    Public Sub GetTypeOfRuntimeEnvironment_ClassifiesTheSessionName(ByVal sessionName As String, ByVal expected As String)
        Environment.SetEnvironmentVariable("SessionName", Nothing)

        Assert.Equal(expected, cHelper.GetTypeOfRuntimeEnvironment(sessionName))
    End Sub

End Class
