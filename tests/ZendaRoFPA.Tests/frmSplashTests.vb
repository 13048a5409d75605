''' <summary>
''' The splash from a fresh settings folder (DEMO state, the registration form docked in it).
''' </summary>
<Collection("ZendaRoFPA")>
Public Class frmSplashTests

    ''' <summary>
    ''' The choice is stored on closing and read back by the next splash: locally from the default
    ''' file, in a Citrix session from the folder that the server configuration names for it.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ListsCultureFolders_SelectingOneSetsUICultureAndStartText(ByVal citrix As Boolean)
        ' The culture folders next to the program's assembly are what the splash lists as
        ' languages.
        Dim exeFolder As String = Path.GetDirectoryName(GetType(frmSplash).Assembly.Location)
        Assert.True(Directory.Exists(Path.Combine(exeFolder, "de-DE")))
        Assert.True(Directory.Exists(Path.Combine(exeFolder, "en-GB")))
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        ' Selecting a language changes the thread's UI culture, so both cultures and the cGlobal
        ' values are saved for Finally.
        Dim culture As Globalization.CultureInfo = thread.CurrentCulture
        Dim uiCulture As Globalization.CultureInfo = thread.CurrentUICulture
        Dim wasCitrix As Boolean = cGlobal.IsRunningOnCitrixOrTS
        Dim wasConfigFile As String = cGlobal.ServerConfigurationFileName
        ' The folder is created only for the Citrix run, so in the local run no Settings.xml can
        ' appear there.
        Dim userFolder As String = Path.Combine(Path.GetTempPath(), "ZendaRoFPA.Tests-" & Guid.NewGuid().ToString("N"))
        Try
            If citrix Then
                Directory.CreateDirectory(userFolder)
                cGlobal.IsRunningOnCitrixOrTS = True
                cGlobal.ServerConfigurationFileName = Path.Combine(userFolder, "Dalnono_config.cfg")
                ' The server configuration names userFolder as the user's config folder, where the
                ' splash should then store its settings.
                Citrix_TerminalServer_Config.cXML_Serializer.XMLSerialize(New Citrix_TerminalServer_Config.cConfigData With {.Path_ConfigFileUser = userFolder}, cGlobal.ServerConfigurationFileName)
            End If
            Using splash As New frmSplash
                splash.Show()
                Dim languages = DirectCast(splash.Controls.Find("ImageComboSprache", True)(0), Telerik.WinControls.UI.RadDropDownList)
                Dim start As Control = splash.Controls.Find("StartButton", True)(0)
                Dim names As List(Of String) = DirectCast(languages.DataSource, IEnumerable(Of RadComboDropDownCountryItem)).Select(Function(item) item.Name).ToList()

                ' The names are sorted first, because the list order is not checked.
                Assert.Equal({"de-DE", "en-GB"}, names.OrderBy(Function(name) name))
                languages.SelectedIndex = names.IndexOf("de-DE")
                Assert.Equal("Starten", start.Text)
                ' Clearing the selection leaves the text of the last language chosen.
                languages.SelectedIndex = -1
                Assert.Equal("Starten", start.Text)
                languages.SelectedIndex = names.IndexOf("en-GB")
                Assert.Equal("en-GB", thread.CurrentUICulture.Name)
                Assert.Equal("Start", start.Text)
                splash.Close()
                ' Settings.xml appears in userFolder only in the Citrix case; in the local run it
                ' goes to the default file under the test's XDG_CONFIG_HOME.
                Assert.Equal(citrix, File.Exists(Path.Combine(userFolder, "Settings.xml")))

                Using again As New frmSplash
                    again.Show()
                    Dim languagesAgain = DirectCast(again.Controls.Find("ImageComboSprache", True)(0), Telerik.WinControls.UI.RadDropDownList)
                    ' The second splash must preselect en-GB at the same index, since both list
                    ' the same folders.
                    Assert.Equal(names.IndexOf("en-GB"), languagesAgain.SelectedIndex)
                    again.Close()
                End Using
            End Using
        Finally
            ' Finally restores these even if an assertion failed, because later tests share the
            ' thread and cGlobal.
            thread.CurrentCulture = culture
            thread.CurrentUICulture = uiCulture
            cGlobal.IsRunningOnCitrixOrTS = wasCitrix
            cGlobal.ServerConfigurationFileName = wasConfigFile
            If Directory.Exists(userFolder) Then Directory.Delete(userFolder, True)
        End Try
    End Sub

End Class
