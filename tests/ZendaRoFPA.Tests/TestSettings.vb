''' <summary>
''' The tests share cGlobal, Setting and the registry (static state), so they run one after another
''' in this collection. Its fixture runs before any of them.
''' </summary>
<CollectionDefinition("ZendaRoFPA")>
Public Class ZendaRoFPACollection
    Implements ICollectionFixture(Of TestSettings)
End Class

''' <summary>
''' Points XDG_CONFIG_HOME (Mono's ApplicationData) at a new temporary folder, so no settings file
''' reaches the user's folder. Hands the program's application settings from this test project's
''' App.config to My.Settings of ZendaRoFPA before cGlobal copies them: Mono's settings provider
''' reads only the entry assembly's .config, and the AppDomain xunit runs the tests in has none.
''' </summary>
Public Class TestSettings
    Implements IDisposable

    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "ZendaRoFPA.Tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
        Dim section = DirectCast(ConfigurationManager.GetSection("applicationSettings/ZendaRo_FPA.My.MySettings"), ClientSettingsSection)
        Dim settings = DirectCast(GetType(frmMain).Assembly.GetType("ZendaRo_FPA.My.MySettings").GetProperty("Default").GetValue(Nothing), SettingsBase)
        For Each element As SettingElement In section.Settings
            settings(element.Name) = element.Value.ValueXml.InnerText
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_Folder) Then Directory.Delete(_Folder, True)
    End Sub
End Class
