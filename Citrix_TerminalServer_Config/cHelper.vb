Public Class cHelper

    ''' <summary>
    ''' Classifies the session by its name: ICA... is "Citrix", RDP... "Terminal Server", anything
    ''' else "Local". An empty sessionName classifies the SessionName of this process.
    ''' </summary>
    Public Shared Function GetTypeOfRuntimeEnvironment(ByVal sessionName As String) As String
        If String.IsNullOrEmpty(sessionName) Then sessionName = Environment.GetEnvironmentVariable("SessionName")
        If String.IsNullOrEmpty(sessionName) Then Return "Local"

        If sessionName.ToUpper.StartsWith("ICA") Then Return "Citrix"
        If sessionName.ToUpper.StartsWith("RDP") Then Return "Terminal Server"
        Return "Local"
    End Function

End Class
