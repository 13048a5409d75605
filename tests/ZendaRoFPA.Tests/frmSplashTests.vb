''' <summary>
''' The splash from a fresh settings folder (DEMO state, the registration form docked in it).
''' </summary>
<Collection("ZendaRoFPA")>
Public Class frmSplashTests

    <Fact>
    Public Sub ListsCultureFolders_SelectingOneSetsUICultureAndStartText()
        Dim exeFolder As String = Path.GetDirectoryName(GetType(frmSplash).Assembly.Location)
        Assert.True(Directory.Exists(Path.Combine(exeFolder, "de-DE")))
        Assert.True(Directory.Exists(Path.Combine(exeFolder, "en-GB")))
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        Dim culture As Globalization.CultureInfo = thread.CurrentCulture
        Dim uiCulture As Globalization.CultureInfo = thread.CurrentUICulture
        Try
            Using splash As New frmSplash
                splash.Show()
                Dim languages = DirectCast(splash.Controls.Find("ImageComboSprache", True)(0), Telerik.WinControls.UI.RadDropDownList)
                Dim start As Control = splash.Controls.Find("StartButton", True)(0)
                Dim names As List(Of String) = DirectCast(languages.DataSource, IEnumerable(Of RadComboDropDownCountryItem)).Select(Function(item) item.Name).ToList()

                Assert.Equal({"de-DE", "en-GB"}, names.OrderBy(Function(name) name))
                languages.SelectedIndex = names.IndexOf("de-DE")
                Assert.Equal("Starten", start.Text)
                languages.SelectedIndex = -1
                Assert.Equal("Starten", start.Text)
                languages.SelectedIndex = names.IndexOf("en-GB")
                Assert.Equal("en-GB", thread.CurrentUICulture.Name)
                Assert.Equal("Start", start.Text)
                splash.Close()
            End Using
        Finally
            thread.CurrentCulture = culture
            thread.CurrentUICulture = uiCulture
        End Try
    End Sub

End Class
