''' <summary>
''' The tests share SRFactory and Setting (static state), so they run one after another in this
''' collection. Its fixture points XDG_CONFIG_HOME (Mono's ApplicationData) at a new temporary
''' folder before any test loads settings, so no settings file reaches the user's real folder.
''' </summary>
<CollectionDefinition("SoftReg")>
Public Class SoftRegCollection
    Implements ICollectionFixture(Of SettingsFolder)
End Class

Public Class SettingsFolder
    Implements IDisposable

    Private ReadOnly _Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "SoftReg.Tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If IO.Directory.Exists(_Folder) Then IO.Directory.Delete(_Folder, True)
    End Sub
End Class
