' Runs the start-up window: it offers UI languages found as culture subfolders beside the
' executable, restores the saved language and a hint flag, and docks a registration form into a
' panel when a registration check is needed. The constructor decides whether a registration object
' exists. OnLoad then fills the language list, loads settings and finally checks the version
' limit; LoadSettings must come after the list is filled because it sets a selected index in that
' list. Choosing a language stores its name in _CurrentCulture, switches the thread culture and
' reloads the texts. The Start button applies the culture once more, clears Aborted and closes the
' window, and OnClosing saves the language index and the hint flag.
Option Strict On

Imports SellaVia
Imports System.ComponentModel
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports SellaVia.SoftReg
Imports SellaVia.SoftRegAuto
Imports SellaVia.Telerik.WinForms.LanguageSelector
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Partial Public Class frmSplash
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Erstelle ein ImageList Objekt oder verwende einen bereits existierendes - (Quelle / Quellen: Ressourcendatei (zB Resources.Designer.vb) unter ihrem ihnerhalb der Ressourceddatei hinterlegten Namen ( zb: <code> My.Resources.Deu </code>
    ''' Methode kann als externe Funktion aus einer Dll aufgerufen werden, muss zwingend das ImageList Objekt "objImagelist als ByVal Argument beinhalten und Das ImageList Objekt als Rückgabewert übergeben : <code>Return objImageList</code>
    ''' </summary>
    ''' <returns>ImageList</returns>
    Public Function BuildImageListFromResources_imgListNationalFlags() As ImageList

        ' Images are added in a fixed order, so index 0 holds the Deu flag and index 1 the GBR
        ' flag.
        Dim objImageList As New ImageList
        With objImageList.Images
            .Add(My.Resources.Deu)
            .Add(My.Resources.GBR)

        End With
        Return objImageList

    End Function


    ''' <summary>
    ''' Data source of the language combo; GetAllFiles adds one item for each matching culture
    ''' folder it finds.
    ''' </summary>
    Private _ContentList As BindingList(Of RadComboDropDownCountryItem) = New BindingList(Of RadComboDropDownCountryItem)
    ''' <summary>
    ''' Culture name of the selected item, set in RadDropDownList_SelectedIndexChanged; it stays
    ''' Nothing until an item is selected.
    ''' </summary>
    Private _CurrentCulture As String
    Private _OS_Culture As String = CultureInfo.CurrentCulture.Name

#Region "Software Registration"
    Private _ISoftReg As IHDSoftReg = Nothing
    Private _MsgBoxTitle As String = "Dalnono Software Registration"
    ''' <summary>
    ''' Stays True unless StartButton_Click runs, so closing the window any other way reports an
    ''' aborted start to the caller.
    ''' </summary>
    Private _Aborted As Boolean = True
    Public ReadOnly Property Aborted As Boolean
        Get
            Return _Aborted
        End Get
    End Property

    Private _frmSplashRegistration As SellaVia.SoftRegAuto.frmRegistration

    ''' <summary>
    ''' CheckVersionLimit shows the registration form when fewer days than this remain, e.g. 29
    ''' remaining days &lt; 30.
    ''' </summary>
    Private _LimitRemainingDays As Integer = 30
    Private _ProgrammName As String = cGlobal.ProductName

    Private Function IsAppRunningOnCitrix() As Boolean
        ' Only the first three characters of the session name are compared, upper-cased: "ICA" and
        ' "RDP" count as a remote session, while "CON" and any other prefix do not.
        If Environment.GetEnvironmentVariable("SessionName") Is Nothing Then
            Return False
        Else
            Select Case Environment.GetEnvironmentVariable("SessionName").ToUpper.Substring(0, 3)
                Case "ICA"
                    Return True
                Case "RDP"
                    Return True
                Case "CON"
                    Return False
                Case Else
                    Return False
            End Select
        End If

        Return False

    End Function


    Private _ShowEnvironmentStatus As Boolean
    ''' <summary>
    ''' When the session is remote or registration is switched off, _ISoftReg stays Nothing; the
    ''' notice is shown only while a debugger is attached.
    ''' </summary>
    Private Sub SoftwareRegistration_DependingOnVirtualEnvironment()

        If IsAppRunningOnCitrix() Or cGlobal.RunWithoutSoftWareRegistration Then
            If Debugger.IsAttached Then
                '
                'wenn für die Programmregistrierung auf die Netzwerkschnittstelle zugegriffen wird ist diese Verwendung nicht sinnvoll
                'Software kann später registriert werden
                Dim msgtext As String = My.Resources.TheProgramIsStartedWithoutCheckingTheSoftw

                MessageBox.Show(msgtext,
                                $"{Application.ProductName} - Software Registration",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
            End If
        Else
            ' Only this branch creates the registration object that CheckVersionLimit uses.
            _ISoftReg = SRFactory.SoftReg(cGlobal.RegCode, cGlobal.RegGeneralKey)


        End If

    End Sub

#End Region


    ''' <summary>
    ''' The registration decision is made here, before OnLoad, so that CheckVersionLimit can find
    ''' _ISoftReg already set.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ImageComboSprache.ImageList = BuildImageListFromResources_imgListNationalFlags()

        'Statuszeile die Umgebung in der das Programm gestartet wird
        '-----------------------------------------------------------
        If Debugger.IsAttached Or cGlobal.IsRunningOnCitrixOrTS Then
            ' The environment label is shown only under a debugger or on a terminal server.
            _ShowEnvironmentStatus = True
        End If

        'bestimmung ob Softwareregistrierung ablauf erstellt werden soll
        SoftwareRegistration_DependingOnVirtualEnvironment()

        With lblRuntimeEnvironment
            .Visible = _ShowEnvironmentStatus
            .Text = cGlobal.RuntimeEnvironment.ToString

        End With


        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Private Function IsOnline(ByVal _TargetWebAdress As String) As Boolean
        Try
            ' Ping returns True when a reply arrives; any exception, such as an unknown host or no
            ' network, is turned into False.
            Return My.Computer.Network.Ping(_TargetWebAdress)
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Sub CheckVersionLimit()
        ' The registration form is shown when the stored registration fails its check or the
        ' remaining term is below _LimitRemainingDays; otherwise nothing changes and the Start
        ' button stays visible.
        Try


            'Versionsbegrenzung beim start einbinden
            If (Not _ISoftReg.CheckFromSettings()) Or (_ISoftReg.RemainingTerm < _LimitRemainingDays) Then

                cGlobal.IsOnline = IsOnline(cGlobal.IP_AdressDalnonoWebsite)

                ' The Start button stays hidden until the docked form raises UnLock; its Start
                ' event is wired to the same handler as the button.
                Me.StartButton.Visible = False
                _frmSplashRegistration = New frmRegistration(_ISoftReg, True, False, True, False, "")
                SellaVia.HelpFunction.DockWinInControl(_frmSplashRegistration, Me.RegistrationPanel)
                AddHandler _frmSplashRegistration.UnLock, AddressOf SplashRegistration_UnLock
                _frmSplashRegistration.Show()
                Me.RegistrationPanel.Visible = True
                AddHandler _frmSplashRegistration.Start, AddressOf Me.StartButton_Click

            End If

        Catch ex As TypeLoadException

            MessageBox.Show($"frmSplash.CheckVersionLimit{Environment.NewLine}{ex.GetType}{Environment.NewLine}{Environment.NewLine}{ex.Message}",
                            _MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception

            MessageBox.Show($"{ex.GetType}{Environment.NewLine}{ex.Message}{Environment.NewLine}{Environment.NewLine}",
                            _MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Repaints at once, whether or not the check threw.
            Update()
        End Try
    End Sub

    ''' <summary>
    ''' Hides the panel, shows the Start button again and drops the reference, so RefreshText no
    ''' longer forwards culture changes to that form.
    ''' </summary>
    Private Sub SplashRegistration_UnLock(sender As Object, e As EventArgs)
        Me.RegistrationPanel.Visible = False
        Me.StartButton.Visible = True
        _frmSplashRegistration = Nothing
        Invalidate()
    End Sub

    Private Sub Logo_Click(sender As Object, e As EventArgs)
        Using frmAbout = New frmAbout
            frmAbout.ShowDialog()
        End Using
    End Sub


    Private _ShowUserDecimalSeparatorMsg As Boolean = True

    Private Shared _Data As Citrix_TerminalServer_Config.cConfigData
    Private Sub LoadSettings()
        Try

            ' On a terminal server, the per-user settings file named in the server configuration
            ' XML is used; otherwise the default settings location is used.
            If cGlobal.IsRunningOnCitrixOrTS Then

                _Data = CType(Citrix_TerminalServer_Config.cXML_Serializer.XMLDeSerialize _
                    (Of Citrix_TerminalServer_Config.cConfigData)(cGlobal.ServerConfigurationFileName), _
                        Citrix_TerminalServer_Config.cConfigData)

                Dim settingsFileName = _Data.Path_ConfigFileUser.ToString()
                Setting.Load("", "Default", settingsFileName)

            Else

                ' Counts processes with this process's name; any count above one means another
                ' instance is open, so the app shows a notice and ends.
                If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then

                    MessageBox.Show(My.Resources.msgStartUP_APreviousInstanceOfThisApplicationIsAlreadyOpen, My.Resources.msgStartUP_HSCApplicationPreInstanceDetected, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Application.Exit()
                    End

                End If

                Setting.Load("", "Default", "") ' Standard Pfad %Appdata%\Dalnono\....

            End If

            ' The current index is passed as the default when no value is stored. Setting
            ' SelectedIndex raises the combo's change event, which applies the culture.
            Dim LangID As Integer = CInt(Setting.GetValue("LanguageID", "ID", ImageComboSprache.SelectedIndex))
            _ShowUserDecimalSeparatorMsg = CBool(Setting.GetValue("AdviceDecimalSeparator", "Show", _ShowUserDecimalSeparatorMsg))
            ImageComboSprache.SelectedIndex = LangID

        Catch ex As Exception

            ' If anything fails, including a stored index outside the list, the first language in
            ' the list is selected.
            ImageComboSprache.SelectedIndex = 0
        End Try

    End Sub

    ''' <summary>
    ''' Writes the language index and the hint flag back before the base class raises Closing.
    ''' </summary>
    Protected Overrides Sub OnClosing(e As CancelEventArgs)

        Setting.SetValue("LanguageID", "ID", ImageComboSprache.SelectedIndex.ToString)
        Setting.SetValue("AdviceDecimalSeparator", "Show", _ShowUserDecimalSeparatorMsg.ToString)
        Setting.Save()

        MyBase.OnClosing(e)

    End Sub

    Private _headerText As String = String.Empty
    Private Sub frmSplash_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Using frmAbout = New frmAbout
            frmAbout.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The ItemDataBound handler is attached only while DataSource is assigned, so the flag images
    ''' are set on the items created by that binding.
    ''' </summary>
    Private Sub InitializeLanguageSelector()
        'Use ItemDataBound event to setup the individual Items

        ImageComboSprache.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        ImageComboSprache.AutoSizeItems = True
        ' Only the side effect of filling _ContentList is used here; the returned file list is
        ' ignored.
        GetAllFiles(_startUpPath)
        AddHandler ImageComboSprache.ItemDataBound, AddressOf RadDropDownList_ItemDataBound
        With ImageComboSprache
            .DisplayMember = "NativeName"
            .DataMember = "Name"
            .DataSource = _ContentList
            .ListElement.AutoSizeItems = True
        End With

        RemoveHandler ImageComboSprache.ItemDataBound, AddressOf RadDropDownList_ItemDataBound
        ' Shows as many rows as there are supported languages, two here.
        ImageComboSprache.DefaultItemsCountInDropDown = _UI_Languages.Count

    End Sub
    ''' <summary>
    ''' The language list must be filled before LoadSettings, which selects an index in it.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        BackgroundImage = My.Resources.Splash
        ' Layout is suspended across the list filling and settings loading and resumed once at the
        ' end.
        SuspendLayout()

        RegistrationPanel.Visible = False

        'Improve Startup Time:
        'https://stackoverflow.com/questions/41030440/splash-screen-becomes-dirty-when-application-is-loading/41030672
        InitializeLanguageSelector()

        'Versions/Softwareregistration
        LoadSettings()

        Me.lblVersion.Text = $"{cGlobal.Version}"


        Try

            If Not cGlobal.IsRunningOnCitrixOrTS Then
                ' The version check runs only outside a terminal server and when registration is
                ' not switched off, mirroring the constructor's decision.
                If Not cGlobal.RunWithoutSoftWareRegistration Then CheckVersionLimit()

            End If
        Catch ex As Exception

            ' Errors from the check are shown only under a debugger; otherwise start-up continues
            ' silently.
            If Debugger.IsAttached Then
                MessageBox.Show(
                    $"{Environment.NewLine}{ex.Message}{Environment.NewLine}",
                    $"{ex.GetType}",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try


        ' RefreshText does nothing when no language is selected, for example when the list is
        ' empty.
        RefreshText()


        ResumeLayout()
        Invalidate()
        Update()
    End Sub

    ''' <summary>
    ''' The header is drawn four times, each copy one pixel further up-left, in dark gray, gray,
    ''' black and finally white at (7, 24), which gives a stacked shadow behind the white text.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim myFont As New Font("Arial", 24, FontStyle.Bold)
        Dim myPoint As New Point(10, 27)
        Dim myOffset As Integer = -3

        With e.Graphics

            .DrawString(_headerText, myFont, Brushes.DarkGray, myPoint)
            .DrawString(_headerText, myFont, Brushes.Gray, myPoint.X - 1, myPoint.Y - 1)
            .DrawString(_headerText, myFont, Brushes.Black, myPoint.X - 2, myPoint.Y - 2)
            .DrawString(_headerText, myFont, Brushes.White, myPoint.X + myOffset, myPoint.Y + myOffset)

        End With
        ' The font is created on every paint and disposed here; the brushes are shared system
        ' brushes and are not disposed.
        myFont.Dispose()

    End Sub


    Protected Overrides Sub OnShown(e As EventArgs)

        MyBase.OnShown(e)

        ' Runs after the window is shown, when the combo's final height is known, so the button
        ' matches it.
        Me.StartButton.Size = New Size(Me.StartButton.Width, Me.ImageComboSprache.Height)

    End Sub

    Private Sub LogoDisplay()

        Me.DoubleBuffered = True
        Me.Text = $" {cGlobal.ProductName}"

    End Sub

    Private Sub ImageComboSprache_SelectedIndexChanged(sender As Object, e As EventArgs)
        StartButton.Enabled = True
        ChangeCulture()
        StartButton.BringToFront()

        RefreshText()
    End Sub

    ''' <summary>
    ''' A missing or unknown culture name, such as Nothing before any selection, makes the
    ''' constructor throw; both thread cultures then fall back to de-DE.
    ''' </summary>
    Private Sub ChangeCulture()

        Try
            Dim _ct As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(_CurrentCulture)
            With System.Threading.Thread.CurrentThread
                .CurrentCulture = New System.Globalization.CultureInfo(_ct.Name)
                .CurrentUICulture = New System.Globalization.CultureInfo(_ct.Name)

            End With
        Catch ex As Exception

            System.Diagnostics.Debug.WriteLine("Problem with changing UI Culture")

            With System.Threading.Thread.CurrentThread
                .CurrentCulture = New System.Globalization.CultureInfo("de-DE")
                .CurrentUICulture = New System.Globalization.CultureInfo("de-DE")

            End With
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and applies each child's children before the child
    ''' itself; ApplyResources looks up entries by control name in the given culture.
    ''' </summary>
    Private Sub ApplyResourcesAllControls(control As Control, resManager As ComponentModel.ComponentResourceManager, cultInfo As CultureInfo)

        For Each ctrl As Control In control.Controls

            If ctrl.Controls.Count > 0 Then

                ApplyResourcesAllControls(ctrl, resManager, cultInfo)

            End If

            resManager.ApplyResources(ctrl, ctrl.Name, cultInfo)

            ' The RegistrationPanel's children are passed through the recursion again, so their
            ' own children are applied a second time.
            If ctrl.Name = "RegistrationPanel" Then

                For Each c As Control In RegistrationPanel.Controls

                    ApplyResourcesAllControls(c, resManager, cultInfo)

                Next


            End If

        Next

    End Sub

    Private Sub RefreshText()
        ' Without a selection there is no culture to show, so the current texts stay.
        If ImageComboSprache.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Try

            ' My.Resources reads with the thread's UI culture, so these texts follow the culture
            ' set by ChangeCulture. On an error the previous texts stay.
            _headerText = My.Resources.SplashHeaderText
            Me.StartButton.Text = My.Resources.SplashStartButtonText

            ' A docked registration form gets the same culture so that its texts switch together
            ' with the splash.
            If Not _frmSplashRegistration Is Nothing Then
                _frmSplashRegistration.RefreshText(New CultureInfo(_CurrentCulture))
            End If
        Catch ex As Exception

        End Try
        ' The header is painted in OnPaint rather than by a control, so a repaint is forced to
        ' show the new _headerText.
        Invalidate()
        Update()

    End Sub

#Region "Mouse"
    ''' <summary>
    ''' Cursor offset inside the form, stored on mouse down and used while dragging.
    ''' </summary>
    Private _CurrentPosition As Point = New Point()
    Private _MouseButton As MouseButtons = MouseButtons.None
    <DebuggerStepThrough()>
    Private Sub frmSplash_MouseDown(ByVal Sender As Object,
                            ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        _MouseButton = e.Button
        Update()

        With _CurrentPosition
            .X = e.X
            .Y = e.Y
        End With

    End Sub

    <DebuggerStepThrough()>
    Private Sub frmSplash_MouseMove(ByVal Sender As Object,
                            ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Select Case _MouseButton
            Case MouseButtons.Left
                ' Keeps the grabbed point under the cursor: grabbed at (40, 15) with the cursor at
                ' screen (500, 300) gives Left 460 and Top 285.
                Top = Cursor.Position.Y - _CurrentPosition.Y
                Left = Cursor.Position.X - _CurrentPosition.X
                Update()
            Case MouseButtons.None
                Update()
            Case Else
        End Select

    End Sub

    <DebuggerStepThrough()>
    Private Sub frmSplash_MouseUp(ByVal Sender As Object,
                          ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        ' Clearing the button ends the drag, so later moves only refresh.
        _MouseButton = MouseButtons.None
    End Sub

#End Region
    Private Sub RadDropDownList_ItemDataBound(sender As Object, args As ListItemDataBoundEventArgs)

        ' Copies the flag from the bound country item, so the item shows its image before its
        ' text.
        args.NewItem.Image = DirectCast(args.NewItem.DataBoundItem, RadComboDropDownCountryItem).Flag
        args.NewItem.TextImageRelation = TextImageRelation.ImageBeforeText

    End Sub


    Private Function AssignImage(Culture As String) As Image

        ' The country code is read from characters 4 and 5 of the name: "en-GB" gives "GB" and
        ' "de-DE" gives "DE". Any name starting with "zh" uses "CN" instead.
        If Not Culture.StartsWith("zh") Then

            Return Common.GetImage(Culture.Substring(3, 2))

        Else

            Return Common.GetImage("CN")

        End If

    End Function

    ''' <summary>
    ''' Folder of the running assembly, where the culture subfolders are searched.
    ''' </summary>
    Private _startUpPath As String = New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName

    Private _cult As CultureInfo

    ''' <summary>
    ''' Only subfolders whose names are in this list become combo items.
    ''' </summary>
    Private _UI_Languages As List(Of String) = New List(Of String) From {"de-DE", "en-GB"}

    ''' <summary>
    ''' Walks the directory tree iteratively with a stack instead of recursion, collecting every
    ''' file path. Each subfolder is pushed, so nested folders are searched too.
    ''' </summary>
    Private Function GetAllFiles(path As String) As List(Of String)

        Dim _allFiles As New List(Of String)
        Dim PathStack As New Stack(Of String)
        PathStack.Push(path)
        With PathStack

            While PathStack.Count > 0

                Dim CurrentDir As String = PathStack.Pop()
                Dim files() As String = Directory.GetFiles(CurrentDir)
                For Each file As String In files
                    _allFiles.Add(file)
                Next

                Dim dirs() As String = Directory.GetDirectories(CurrentDir)
                For Each AppPath As String In dirs

                    ' The hyphen test is made on the full path, while the match below uses only
                    ' the folder's own name. A matching folder found at more than one depth adds
                    ' one item for each time it is found.
                    If AppPath.Contains("-") Then

                        Dim LangId As String = IO.Path.GetFileName(AppPath)

                        If _UI_Languages.Contains(LangId) Then

                            ' The display name is the culture's native name with its first
                            ' character upper-cased and the rest unchanged.
                            _cult = New System.Globalization.CultureInfo(LangId)

                            'Do not load everything into the control when initializing!
                            _ContentList.Add(New RadComboDropDownCountryItem With
                                              {.Flag = AssignImage(LangId),
                                              .NativeName = $"{_cult.NativeName.Substring(0, 1).ToUpper}{_cult.NativeName.Substring(1, _cult.NativeName.Length - 1)}",
                                             .Name = _cult.Name})

                        End If
                    End If

                    ' Every subfolder is pushed, not only the matching ones.
                    PathStack.Push(AppPath)

                Next

            End While

        End With

        Return _allFiles
    End Function

    ''' <summary>
    ''' Hide first so the splash vanishes at once; _Aborted is cleared before Close, so OnClosing
    ''' and the caller see a normal start. ChangeCulture runs again so the thread leaving the splash
    ''' carries the chosen culture. AcceptButton and CancelButton both point to this button, so
    ''' Enter and Escape also land here.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        Me.Hide()
        _Aborted = False

        ChangeCulture()

        Me.Close()

    End Sub

    Private Sub RadDropDownList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ImageComboSprache.SelectedIndexChanged
        ' An index of -1 (no selection) returns early, so _CurrentCulture and the texts stay
        ' unchanged.
        If ImageComboSprache.SelectedIndex > -1 Then
            ImageComboSprache.Text = ImageComboSprache.SelectedItem.Text
        Else
            Return
        End If

        ' The culture name comes from the bound item, not from the displayed text.
        _CurrentCulture = DirectCast(ImageComboSprache.SelectedItem.DataBoundItem, RadComboDropDownCountryItem).Name

        ImageComboSprache.Tag = _CurrentCulture

        StartButton.Enabled = True
        ' Switches the thread culture first, because RefreshText reads resources using the
        ' thread's UI culture.
        ChangeCulture()
        StartButton.BringToFront()

        RefreshText()

    End Sub

End Class
