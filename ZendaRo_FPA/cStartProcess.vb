' Starts the program. Main copies the current culture onto the UI thread and detects the runtime
' environment, then stops if another instance is running. It then reads the start arguments into
' cGlobal flags and decides between local and Citrix/terminal-server mode. The order matters
' because ReadConfigFile and the settings load depend on cGlobal.RuntimeEnvironment and
' IsRunningOnCitrixOrTS. After the splash dialog, a progress window runs on its own thread until
' the main form raises InitializationFinalised, which closes it. In Citrix/TS mode the
' deserialized cConfigData is passed to frmMain.
Imports System.Threading
Imports SellaVia.ExceptionHandling
Imports Citrix_TerminalServer_Config

Public Class cStartProcess

    ''' <summary>
    ''' Compared with cGlobal.RuntimeEnvironment, whose initial value is also "Local".
    ''' </summary>
    Private Const STR_Local As String = "Local"
    Private Const STR_Citrix As String = "Citrix"
    Private Const STR_TerminalServer As String = "Terminal Server"

    ''' <summary>
    ''' Filled only in Citrix/TS mode; in local mode frmMain receives Nothing.
    ''' </summary>
    Private Shared _Data As cConfigData
    Private Shared _ConfigFile As String = String.Empty
    Private Shared _ConfigFileName As String = "Dalnono_config.cfg"
    ''' <summary>
    ''' Window that is shown while the main form is being initialized
    ''' </summary>
    Private Shared ProgressWindow As frmProgressStart

    Private Shared _Dicad_File_Ok As Boolean

    Private Shared _IsFinal As Boolean = True


    ''' <summary>
    ''' Registered for Application.ThreadException only when no debugger is attached, so a debugger
    ''' breaks on the exception instead of this dialog showing.
    ''' </summary>
    Public Shared Sub GlobalExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        '' Create the dialog and set it up.

        Dim exceptionDialog As New frmExceptionInfo(New ExceptionInfo(e.Exception))

        exceptionDialog.UnhandledException = True
        exceptionDialog.ShowAppRestartCheckBox = False
        exceptionDialog.ShowReportErrorLabel = True

        ShowDebugButton(exceptionDialog)

        exceptionDialog.ShowDialog()

    End Sub

    ''' <summary>
    ''' Calls to this method are dropped unless the DEBUG symbol is defined, so release builds never
    ''' show the debug button.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub ShowDebugButton(ByVal exceptionDialog As frmExceptionInfo)
        exceptionDialog.ShowDebugButton = True
    End Sub

    Private Shared Function VersionOfCLRWithServicePackNumber() As String
        Const str_RegistryEntryServicePack As String = "SP"

        Dim msg As String

        Dim version As Version = System.Environment.Version

        ' Builds the NDP registry subkey from the running CLR, e.g. Major 4, Minor 0, Build 30319
        ' gives "v4.0.30319".
        Dim str_RegistryEntryCLR_Version = String.Format("v{0}.{1}.{2}", version.Major, version.Minor, version.Build)

        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine

        Dim ndpKey As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(System.String.Concat("Software\Microsoft\NET Framework Setup\NDP\", str_RegistryEntryCLR_Version))

        Dim sp As Object = ndpKey.GetValue(str_RegistryEntryServicePack)

        ' CInt converts the registry value, so the text reads like "CLR v4.0.30319 ServicePack 1".
        msg = "CLR " & str_RegistryEntryCLR_Version & " " & "ServicePack " & CInt(sp).ToString

        Return msg

    End Function

    Private Shared Function ReadConfigFile() As String

        ' With a debugger attached the config file is looked up even when the environment is
        ' Local.
        If System.Diagnostics.Debugger.IsAttached Then

        Else

            ' Main forces Local when -v is given, so with -v and no debugger this always returns
            ' an empty path.
            If cGlobal.RuntimeEnvironment = STR_Local Then Return String.Empty

        End If


        Dim path As String = New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName

        ' The config file is only ever looked for next to the executing assembly.
        If IO.File.Exists(IO.Path.Combine(path, _ConfigFileName)) Then

            Return IO.Path.Combine(path, _ConfigFileName)

        Else

            ' In Citrix/TS mode a missing file brings up the admin configuration dialog. Only an
            ' OK result returns the path; cancelling gives an empty string.
            If cGlobal.RuntimeEnvironment <> STR_Local Then

                Using frm As New Citrix_TerminalServer_Config.frmAdminConfigCustomDialog(cGlobal.RegCode,
                                cGlobal.RegGeneralKey)

                    frm.ShowDialog()

                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then

                        Return IO.Path.Combine(path, _ConfigFileName)

                    Else

                        Return String.Empty

                    End If

                End Using

            Else

                Return String.Empty

            End If

        End If

    End Function

    ''' <summary>
    ''' Index 0 of GetCommandLineArgs is the program path, which matches no case. Each later
    ''' argument is trimmed and tested, so "app.exe -u /-c" sets both RunWithOutUpdateCheck and
    ''' RunWithoutUseOfExistingUserSettings.
    ''' </summary>
    Private Shared Sub EvaluateStartArguments()

        Dim args() As String = System.Environment.GetCommandLineArgs

        If args.Length > 1 Then

            For i = 0 To args.Count - 1

                Dim s As String = args(i).Trim

                Select Case s

                    Case "/-t", "-t"

                        cGlobal.RunWithoutSoftWareRegistration = True

                    Case "/-u", "-u"

                        cGlobal.RunWithOutUpdateCheck = True

                    Case "/-c", "-c"

                        cGlobal.RunWithoutUseOfExistingUserSettings = True

                    Case "/-v", "-v"

                        cGlobal.RunWithoutUseOfVirtualizedEnvironment = True

                    Case "?", "/?", "/ -?", "/-?", "-?", "Help", "/Help", "/ -Help"

                        ' Showing help does not stop the loop, so flags given after the help
                        ' switch still apply.
                        System.Windows.Forms.MessageBox.Show(String.Format(My.Resources.UsageOfStartArguments, Environment.NewLine, "   "),
                                                             Application.ProductName,
                                                             MessageBoxButtons.OK,
                                                             MessageBoxIcon.Information)

                End Select

            Next

        End If

    End Sub

    <STAThread()>
    Public Shared Sub Main(ByVal Argumente() As String)

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        If Not System.Diagnostics.Debugger.IsAttached Then AddHandler Application.ThreadException, AddressOf GlobalExceptionHandler

        ' set culture for a new thread to current culture
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.Name)
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.Name)

        ' Must run before the argument check and the environment switch below, which both read
        ' RuntimeEnvironment.
        cGlobal.RuntimeEnvironment = Citrix_TerminalServer_Config.cHelper.GetTypeOfRuntimeEnvironment("")

        IsAlreadyRunning()

        EvaluateStartArguments()

        If Not cGlobal.RunWithoutUseOfVirtualizedEnvironment Then

            Select Case cGlobal.RuntimeEnvironment

                Case STR_Citrix

                    cGlobal.IsRunningOnCitrixOrTS = True

                Case STR_TerminalServer

                    cGlobal.IsRunningOnCitrixOrTS = True

                Case STR_Local

                    cGlobal.IsRunningOnCitrixOrTS = False

                ' Any other environment string leaves IsRunningOnCitrixOrTS at its current value.
                Case Else

            End Select

        Else

            cGlobal.IsRunningOnCitrixOrTS = False
            cGlobal.RuntimeEnvironment = STR_Local

        End If

        ' Check if _ConfigFile exists

        _ConfigFile = ReadConfigFile()

        ' This is stored even when it is empty, and the Citrix/TS branch below deserializes from
        ' it.
        cGlobal.ServerConfigurationFileName = _ConfigFile

        If Not cGlobal.IsRunningOnCitrixOrTS Then

            ' With -c, no user settings are loaded in local mode.
            If cGlobal.RunWithoutUseOfExistingUserSettings Then ' Do nothing

            Else

                SellaVia.Setting.Load("", "Default", "")

            End If

        Else

            Try

                ' A Nothing result or any exception, including one from the settings load, shows
                ' an error and ends the process with End.
                _Data = cXML_Serializer.XMLDeSerialize(Of cConfigData)(cGlobal.ServerConfigurationFileName)

                If _Data Is Nothing Then

                    Dim msg = String.Format(My.Resources.Msg_CitrixAccessToConfiguratinFileFailed, Environment.NewLine)

                    MessageBox.Show(msg, String.Format(My.Resources.Msg_CitrixAccessToConfiguratinFileFailed_Caption, Application.ProductName), MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End

                End If

                ' Wenn wie im Fall Citrix als Runtimeenvironment "Citrix" angegeben wurde,
                ' wird als SettingsUserFile das File aus der Konfigurationsdatei verwendet.
                SellaVia.Setting.Load("", "Default", _Data.Path_ConfigFileUser.ToString)

            Catch ex As Exception

                Dim msg As String = String.Format("{1}{0}{0}{2}",
                                                      Environment.NewLine,
                                                      My.Resources.Msg_CitrixAccessToConfiguratinFileFailed,
                                                      ex.Message)
                MessageBox.Show(msg, String.Format(My.Resources.Msg_CitrixAccessToConfiguratinFileFailed_Caption, Application.ProductName), MessageBoxButtons.OK, MessageBoxIcon.Error)

                End

            End Try


        End If

        Dim Splash As New frmSplash

        ' Die eigentlichen Aktionen werden im Hintergrund ausgeführt .....
        Splash.ShowDialog()

        ' Aborted comes from the splash form. When it is set, the main form is never created and
        ' Main returns.
        If Not Splash.Aborted Then

            If Not cGlobal.IsRunningOnCitrixOrTS Then

                ' So lange die main-Form initialisiert wird, erscheint ein Hinweis, dass das Programm initialisiert wird.
                ProgressWindow = New frmProgressStart

                ' The progress window gets its own thread so that its modal loop keeps it
                ' responsive while frmMain is being constructed on this thread.
                Dim thShowProgressWindow As New Thread(AddressOf ShowProgressWindow)
                thShowProgressWindow.Start()

            End If

            Dim main As New frmMain(_Data)

            If Not cGlobal.IsRunningOnCitrixOrTS Then

                ' This handler is wired only in the branch that created ProgressWindow.
                AddHandler main.InitializationFinalised, AddressOf InitializationFinalised

            End If

            Application.Run(main)

        End If

    End Sub

    ''' <summary>
    ''' Runs on the progress thread. ShowDialog blocks until CloseProgressWindow closes the window,
    ''' then the window is disposed on the same thread.
    ''' </summary>
    Private Shared Sub ShowProgressWindow()

        ProgressWindow.ShowDialog()

        ProgressWindow.Dispose()

    End Sub

    Private Shared Sub IsAlreadyRunning()

        ' Überprüfen, ob Software noch in Ausführung
        Dim starterproz() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)

        ' The list includes the current process, so a count above one means another instance with
        ' the same process name exists. End then terminates at once.
        If starterproz.Length > 1 Then

            MessageBox.Show(My.Resources.ThisProgramCanNotBeStartedSimultaneouslyTw,
                            My.Resources.SplashHeaderText,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)

            GC.Collect()

            End

        End If

    End Sub

    ''' <summary>
    ''' Raised by frmMain. BeginInvoke moves the close onto the progress window's own thread. If the
    ''' window has no handle, BeginInvoke throws InvalidOperationException, and that is swallowed
    ''' here just like a null reference.
    ''' </summary>
    Private Shared Sub InitializationFinalised(ByVal sender As Object, ByVal e As EventArgs)

        Try

            If Not ProgressWindow Is Nothing Then

                ProgressWindow.BeginInvoke(New CloseProgressWindowDelegate(AddressOf CloseProgressWindow))

            End If

        Catch nre As NullReferenceException

        Catch exc As InvalidOperationException

        End Try

    End Sub

    Protected Delegate Sub CloseProgressWindowDelegate()

    ''' <summary>
    ''' Runs on the progress thread. Closing the window ends ShowDialog in ShowProgressWindow.
    ''' </summary>
    Private Shared Sub CloseProgressWindow()

        If ProgressWindow IsNot Nothing Then

            ProgressWindow.Close()

        End If

    End Sub

End Class
