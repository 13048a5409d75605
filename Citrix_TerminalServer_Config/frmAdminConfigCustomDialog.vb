' Runs an admin configuration dialog that shows a software request code, checks an entered unlock
' code against a general registration key, and saves the chosen workbook and user-settings folders
' as an XML config file next to the running assembly. Callers pass a key and a request code to a
' constructor, which fills the fields from the shared cConfigData; without passed data, a warning
' is shown first and a fresh cConfigData is used. Register unlocks the path fields on a matching
' key, OK copies the fields into Data and enables Accept, and Accept serializes Data and closes
' the dialog. A link label builds a mailto request carrying the request code.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Imports System.ComponentModel
Imports System.Threading

Public Class frmAdminConfigCustomDialog

#Region "Private Member "

    ''' <summary>
    ''' Starts as a new instance, so the constructor without data still has a non-null Data for
    ''' Fill_Fields, Write_Fields and the Load check.
    ''' </summary>
    Private _Data As New cConfigData
    Private _RegGeneralKey As String = String.Empty
    ''' <summary>
    ''' Caption for the invalid unlock code message in btnRegister_Click.
    ''' </summary>
    Private _MessageBoxCaption As String = String.Format("Dalnono  {0} {1}", Application.ProductName, Application.ProductVersion)
    ''' <summary>
    ''' File name used both for the saved config beside the assembly and for the reserve path built
    ''' in btnConfigFilePath_Click.
    ''' </summary>
    Private _ConfigFileName As String = "Dalnono_config.cfg"

#End Region

#Region "Constructor "


    ''' <summary>
    ''' Uses the caller's cConfigData, so edits written by Write_Fields land in the caller's object
    ''' as well as in the saved file.
    ''' </summary>
    Public Sub New(ByVal Data As cConfigData, ByVal RegCode As String, ByVal RegGeneralKey As String)


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Data = Data

        FolderBrowserDialog.Description = My.Resources.PleaseSelectValidPath
        _RegGeneralKey = RegGeneralKey

        picIcon.Image = ImageList.Images(0)

        ' Runs after _Data is assigned so the text boxes show the passed values.
        Fill_Fields(RegCode, RegGeneralKey)

    End Sub
    ''' <summary>
    ''' Custom Constructor
    ''' -Display a messagebox
    ''' 
    ''' </summary>
    ''' <param name="RegCode"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RegCode As String, ByVal RegGeneralKey As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        MessageBox.Show(My.Resources.NoConfigurationFileFound,
                        String.Format(My.Resources.Configurationfile_Caption, Application.ProductName, Application.ProductVersion),
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ' Stored before Fill_Fields so the Load handler and btnRegister_Click can compare against
        ' it.
        _RegGeneralKey = RegGeneralKey
        FolderBrowserDialog.Description = My.Resources.PleaseSelectValidPath

        Fill_Fields(RegCode, RegGeneralKey)

        ' Set after Fill_Fields, which shows image 0.
        picIcon.Image = ImageList.Images(1)

    End Sub
#End Region


    ''' <summary>
    ''' Shows image 0, derives the request code from the code and key via SoftwareRegistration, and
    ''' copies the saved authorisation code and paths into the text boxes.
    ''' </summary>
    Public Sub Fill_Fields(ByVal RegCode As String, ByVal RegGeneralKey As String)

        picIcon.Image = ImageList.Images(0)

        Dim SW_Registration As New SoftwareRegistration(RegCode, RegGeneralKey)

        txt_SoftwareRequestCode.Text = SW_Registration.Requestkey.ToString


        If Data IsNot Nothing Then
            ' IIf keeps the stored text and turns Nothing into an empty string, so an unset value
            ' leaves the box blank.
            txt_SoftwareAuthorisationCode.Text = IIf(String.IsNullOrEmpty(Data.AuthorisationCode) = True, String.Empty, Data.AuthorisationCode)
            txt_PathExcelWorkbook.Text = IIf(String.IsNullOrEmpty(Data.Path_ExcelWorkbook) = True, String.Empty, Data.Path_ExcelWorkbook)
            txt_ConfigFileUserSettings.Text = IIf(String.IsNullOrEmpty(Data.Path_ConfigFileUser) = True, String.Empty, Data.Path_ConfigFileUser)

        End If

    End Sub

    ''' <summary>
    ''' Copies the text boxes back into Data; txt_Reserve is not copied, so it only affects the
    ''' dialog itself.
    ''' </summary>
    Private Sub Write_Fields()


        Data.RequestKey = txt_SoftwareRequestCode.Text
        Data.Path_ExcelWorkbook = txt_PathExcelWorkbook.Text
        Data.AuthorisationCode = txt_SoftwareAuthorisationCode.Text
        Data.Path_ConfigFileUser = txt_ConfigFileUserSettings.Text

    End Sub

#Region "Properties."

    Public Property Data() As cConfigData
        Get
            Return _Data
        End Get
        Set(ByVal value As cConfigData)
            _Data = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Accept stays disabled until OK is pressed, so Data holds the edited fields before it is
    ''' serialized.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Write_Fields()
        btnAccept.Enabled = True

    End Sub

    Private Sub btnAccept_Click(sender As System.Object, e As System.EventArgs) Handles btnAccept.Click

        Try
            ' The target is the executing assembly's folder plus the config file name, e.g. an
            ' assembly in C:\App becomes C:\App\ followed by that name.
            cXML_Serializer.XMLSerialize(Data, New FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName & "\" & _ConfigFileName)

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            ' A failed save reports the error and returns Cancel, so the caller can tell the file
            ' was not written.
            MessageBox.Show(ex.Message)

            Me.DialogResult = DialogResult.Cancel

        End Try

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Public Property RegGeneralKey() As String
        Get
            Return _RegGeneralKey
        End Get
        Set(ByVal value As String)
            _RegGeneralKey = value
        End Set
    End Property

    Private Sub btnReg_Click(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub btnExcel_Click(sender As Object, e As System.EventArgs) Handles btnExcel.Click

        Dim Path_ExcelWorkbook As String = txt_PathExcelWorkbook.Text

        ' Preselects the current folder only when it exists; otherwise the dialog keeps its last
        ' selection.
        If (String.IsNullOrEmpty(Path_ExcelWorkbook) = False AndAlso Directory.Exists(Path_ExcelWorkbook) = True) Then
            FolderBrowserDialog.SelectedPath = Path_ExcelWorkbook
        End If

        If (FolderBrowserDialog.ShowDialog() = DialogResult.OK) Then

            txt_PathExcelWorkbook.Text = FolderBrowserDialog.SelectedPath

        End If

    End Sub

    Private Sub btnConfigFilePath_Click(sender As Object, e As System.EventArgs) Handles btnConfigFilePath.Click

        Dim Reserve_Path As String = txt_Reserve.Text

        ' The stored text ends in the config file name, so this check tests for the file rather
        ' than the folder.
        If (String.IsNullOrEmpty(Reserve_Path) = False AndAlso File.Exists(Reserve_Path) = True) Then
            FolderBrowserDialog.SelectedPath = Reserve_Path
        End If

        If (FolderBrowserDialog.ShowDialog() = DialogResult.OK) Then

            ' A chosen folder C:\Share becomes C:\Share\Dalnono_config.cfg.
            txt_Reserve.Text = FolderBrowserDialog.SelectedPath & "\" & _ConfigFileName

        End If

    End Sub

    Private Sub btnUserSettingsPath_Click(sender As Object, e As System.EventArgs) Handles btnUserSettingsPath.Click
        Dim Path_ConfigFileUserSettings As String = txt_ConfigFileUserSettings.Text

        If (String.IsNullOrEmpty(Path_ConfigFileUserSettings) = False AndAlso Directory.Exists(Path_ConfigFileUserSettings) = True) Then
            FolderBrowserDialog.SelectedPath = Path_ConfigFileUserSettings
        End If

        If (FolderBrowserDialog.ShowDialog() = DialogResult.OK) Then

            txt_ConfigFileUserSettings.Text = FolderBrowserDialog.SelectedPath

        End If
    End Sub


    Private Shared _TargetAdress As String = "software-registration@registration.example"
    ''' <summary>
    ''' Percent-encoded line break, used because the body is passed inside a mailto URI.
    ''' </summary>
    Private Shared STR_newLine As String = "%0d%0a"
    Private Shared STR_line As String = "______________________________"

    ''' <summary>
    ''' The subject starts with "?subject=" and the body with "&amp;body=", so plain concatenation
    ''' after the address forms the query part of the mailto URI, opened through the shell's mail
    ''' handler.
    ''' </summary>
    Private Shared Sub SendEmailWithRequestForRegistration(_mailBody As String, _mailSubject As String, aMailApp As System.Diagnostics.Process)
        With aMailApp
            .StartInfo.FileName = String.Format("mailto:{0}{1}{2}", _TargetAdress, _mailSubject, _mailBody)
            .StartInfo.UseShellExecute = True
            .StartInfo.RedirectStandardOutput = False
            .Start()
        End With
    End Sub


    Private Sub EMailLabel_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EMailLabel.LinkClicked

        Dim STR_mailBody As New StringBuilder
        Dim STR_mailBody_F As String = String.Empty
        Dim STR_MailSubject As String = String.Empty

        Try
            Using mailApp As New System.Diagnostics.Process()

                ' The subject carries the product name and version so the reply can be matched to
                ' the installed build.
                STR_MailSubject = String.Format("?subject={0}  {1} {2}", My.Resources.Email_RequestAuthorisationCodeFor, Application.ProductName, Application.ProductVersion)

                With STR_mailBody
                    .Append("&body=")

                    .AppendLine(STR_newLine)

                    .AppendLine(My.Resources.RequestRegForCitrixOrTerminalServer)

                    .AppendLine(STR_newLine)
                    ' The request code is the value the registration side needs to issue an
                    ' authorisation code.
                    .AppendLine(String.Format("{0}: {1}", My.Resources.Email_RequestCode, txt_SoftwareRequestCode.Text))
                    .AppendLine(STR_newLine)
                    .AppendLine(String.Format("{0}: {1}", "OS", Environment.OSVersion))
                    .AppendLine(STR_newLine)

                    .AppendLine(STR_line)
                    STR_mailBody_F = .ToString
                End With

                SendEmailWithRequestForRegistration(STR_mailBody_F, STR_MailSubject, mailApp)
            End Using

        Catch ex As System.ComponentModel.Win32Exception
            Msg_NoEmailClient()

        Catch ex As Exception
            MessageBox.Show(
                ex.Message,
                Application.ProductName,
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
        End Try

    End Sub

    Private Sub lblWeb_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        ' Builds the registration web address from the culture number and the request code, and
        ' lets the shell open it.
        System.Diagnostics.Process.Start(
            Path.Combine("http://registration.example/?id_lc=",
                         CountryCodeForRegistration().ToString & "&reqcode=" & txt_SoftwareRequestCode.Text
            )
        )
    End Sub


    ''' <summary>
    ''' Maps the current UI culture name to a fixed number; de-DE and de-AT share 49, and an
    ''' unlisted culture such as en-US gets 25, the same as en-GB.
    ''' </summary>
    Private Function CountryCodeForRegistration() As Integer
        Dim CultureName As String = Thread.CurrentThread.CurrentUICulture.Name
        Select Case CultureName

            Case "de-DE", "de-AT"
                Return 49

            Case "en-GB"
                Return 25

            Case "fr-FR"
                Return 34

            Case "it-IT"
                Return 53

            Case "pl-PL"
                Return 91

            Case "nl-NL"
                Return 85

            Case "cs-CZ"
                Return 19

            Case Else
                Return 25

        End Select

    End Function

    ''' <summary>
    ''' Shared so it can be shown without an instance; joins three resource lines with line breaks
    ''' under a separate caption, and any error while showing the box is swallowed.
    ''' </summary>
    Public Shared Sub Msg_NoEmailClient()

        Dim STR_LineBreak As String = Environment.NewLine

        Dim STR_01_NoEmailClientIsConfigured As String = My.Resources.Msg_NoEmailClient_1
        Dim STR_02_PleaseUseSelectedEmailAdressInsteadInYourEmailClient As String = My.Resources.Msg_NoEmailClient_2
        Dim STR_03_PleaseMakeYourEmailClientRunOnYourSystem As String = My.Resources.Msg_NoEmailClient_3

        Dim STR_GlobText As String = My.Resources.Msg_NoEmailClient_0

        Try

            MessageBox.Show(
                String.Format(
                    "{1}{0}{2}{0}{3}", STR_LineBreak, STR_01_NoEmailClientIsConfigured,
                    STR_02_PleaseUseSelectedEmailAdressInsteadInYourEmailClient,
                    STR_03_PleaseMakeYourEmailClientRunOnYourSystem
                ),
                STR_GlobText,
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnRegister_Click(sender As System.Object, e As System.EventArgs) Handles btnRegister.Click

        Dim STR_Authorisation_User As String


        ' Both sides are lowered, so the key is matched without regard to case, e.g. key "AbC"
        ' accepts "abc".
        STR_Authorisation_User = txt_SoftwareAuthorisationCode.Text.ToLower

        If STR_Authorisation_User = _RegGeneralKey.ToLower Then
            RegKeyOk(True)
            ' The text is stored as typed, not lowered.
            Data.GeneralKey = txt_SoftwareAuthorisationCode.Text

        Else
            ' Reaching this branch means the lowered input differs from the lowered key, so it
            ' also differs from the key itself and the message is shown.
            If String.IsNullOrEmpty(STR_Authorisation_User) = True Or STR_Authorisation_User <> RegGeneralKey Then
                MessageBox.Show((String.Format(My.Resources.YouMustEnterValidUnlockCode, Environment.NewLine)), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            RegKeyOk(False)
        End If

    End Sub
    ''' <summary>
    ''' Enables or disables the path labels, boxes and browse buttons together with OK; btnAccept is
    ''' untouched here and only btnOK enables it.
    ''' </summary>
    Private Sub RegKeyOk(ByVal status As Boolean)

        lblExcelWorkBookPath.Enabled = status
        lblReserve.Enabled = status
        lblUserSettingsPath.Enabled = status

        txt_ConfigFileUserSettings.Enabled = status
        txt_Reserve.Enabled = status
        txt_PathExcelWorkbook.Enabled = status

        btnExcel.Enabled = status
        btnUserSettingsPath.Enabled = status

        btnOK.Enabled = status
    End Sub
    Private Sub frmAdminConfigCustomDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Unlocks at start only when a saved authorisation code exists and the box filled from it
        ' equals the key exactly, including case.
        If String.IsNullOrEmpty(Data.AuthorisationCode.ToString()) = True Or txt_SoftwareAuthorisationCode.Text <> RegGeneralKey Then
            RegKeyOk(False)

        Else
            RegKeyOk(True)
        End If

    End Sub
End Class
