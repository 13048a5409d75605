''' <summary>
''' The admin dialog of Citrix_TerminalServer_Config, given stored data and a key that is not the
''' general key, so it starts locked. Only Cancel is clicked.
''' </summary>
Public Class frmAdminConfigCustomDialogTests

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searching with True also looks inside nested containers; when no control has the name,
        ' index 0 throws and fails the test.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub Shown_ShowsDataLocked_CancelClosesWithoutWritingConfig()
        Dim data As New cConfigData With {.AuthorisationCode = "ABCD-EFGH", .Path_ExcelWorkbook = "/srv/share/excel", .Path_ConfigFileUser = "/srv/share/user"}
        ' This file sits next to the tested assembly; the test ends by asserting that Cancel left
        ' it absent.
        Dim configFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmAdminConfigCustomDialog).Assembly.Location), "Dalnono_config.cfg")

        ' Show rather than ShowDialog lets the test keep running and inspect the controls of the
        ' open form.
        Using f As New frmAdminConfigCustomDialog(data, "271", "Test unlock text")
            f.Show()

            ' The expected value comes from a new SoftwareRegistration built from the same key, so
            ' the test does not rely on the request key's format.
            Assert.Equal(New SoftwareRegistration("271", "").Requestkey, Find(Of TextBox)(f, "txt_SoftwareRequestCode").Text)
            Assert.Equal("/srv/share/excel", Find(Of TextBox)(f, "txt_PathExcelWorkbook").Text)
            Assert.Equal("/srv/share/user", Find(Of TextBox)(f, "txt_ConfigFileUserSettings").Text)
            For Each name As String In {"txt_PathExcelWorkbook", "txt_Reserve", "txt_ConfigFileUserSettings", "btnExcel", "btnUserSettingsPath", "btnOK"}
                ' The control name is the assert message, naming the control that was enabled.
                Assert.False(Find(Of Control)(f, name).Enabled, name)
            Next

            Find(Of Button)(f, "btnCancel").PerformClick()

            Assert.Equal(DialogResult.Cancel, f.DialogResult)
            ' A form that is not modal does not close from its DialogResult alone, so this checks
            ' that the Cancel path hides or closes it.
            Assert.False(f.Visible)
            Assert.False(IO.File.Exists(configFile))
        End Using
    End Sub

End Class
