' Extracts an embedded macro workbook that matches the detected Excel bitness into a working
' directory, checks its MD5 hash and launches Excel on it. A FileSystemWatcher on that directory
' reacts to a marker file; its creation triggers deletion of the workbook and restores the window.
' The constructor detects Excel and sets cGlobal.IsExcelx86, which every later workbook path
' depends on. OnLoad then loads settings, clears leftover working files, starts the watcher and
' runs the background update check. The working directory comes from GetTempDirectoryPath: in
' terminal-server mode it is taken from Data, otherwise it is the user temp path. Closing saves
' settings and deletes the workbook, and menu handlers cover language switching, registration,
' updates and the server configuration.
Imports Citrix_TerminalServer_Config
Imports SellaVia.Update.WpfDialog
Imports System.Drawing
Imports System.IO

Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Starts True, is overwritten from stored settings in Settings_Load and is forced False when
    ''' configuration data is passed to the constructor. BackGroundUpdate_Init shows the question
    ''' dialog only while it is True, and ticking the dialog's checkbox clears it.
    ''' </summary>
    Private _BackGroundUpdaterAskUser As Boolean = True

    ''' <summary>
    ''' Process instance configured and started by StartExcel_Proc, with the quoted workbook path as
    ''' its only argument.
    ''' </summary>
    Friend WithEvents proc As New System.Diagnostics.Process

    ''' <summary>
    ''' Created in OnLoad on the directory from GetTempDirectoryPath; it stays Nothing if the
    ''' constructor throws.
    ''' </summary>
    Private WithEvents fsw As FileSystemWatcher
    ''' <summary>
    ''' Built once at field initialisation and used as the caption of most message boxes in this
    ''' form.
    ''' </summary>
    Private _MessageBoxCaption As String = String.Format("Dalnono  {0} {1}", Application.ProductName, Application.ProductVersion)
    ''' <summary>
    ''' Backing field of WorkbookPath, assigned in btnStartExcel_Click before extraction, so it
    ''' holds the target path even when extraction then fails.
    ''' </summary>
    Private _ExcelWorkbookPath As String = String.Empty
    ''' <summary>
    ''' Server configuration, set either by the constructor or by mnuConfigFileDialog_Click.
    ''' GetTempDirectoryPath reads it through Data in terminal-server mode.
    ''' </summary>
    Private _Data As Citrix_TerminalServer_Config.cConfigData
    ''' <summary>
    ''' Only the creation of a file with exactly this name in the watched directory raises
    ''' fsw.Created. KillMyworkingFiles deletes this file as well.
    ''' </summary>
    Private Const _FileSystemWatcherFilter As String = "qgoppeltatra.tmp"
    ''' <summary>
    ''' These names are also the embedded resource names after the "ZendaRo_FPA." prefix.
    ''' They are used again for deletion in OnClosing and KillMyworkingFiles.
    ''' </summary>
    Private Const _ExcelWorkBookName_x86 As String = "ZendaRo_Werte_32bit.xlsm"
    Private Const _ExcelWorkBookName_x64 As String = "ZendaRo_Werte_64bit.xlsm"

    ''' <summary>
    ''' Stays empty for version strings 12.0 and lower and for unknown ones, so the status text then
    ''' shows no year.
    ''' </summary>
    Private _VersionOffice As String = String.Empty

    ''' <summary>
    ''' Raised from OnLoad only outside terminal-server mode, before the watcher and the update
    ''' check are set up.
    ''' </summary>
    Public Event InitializationFinalised(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Raised by fsw_Created and handled within the same call by ShowMainForm.
    ''' </summary>
    Private Event ExcelWorkbookClosed()

    ''' <summary>
    ''' Raised from fsw_Created, which the watcher runs on the UI thread through its
    ''' SynchronizingObject.
    ''' </summary>
    Private Sub ShowMainForm() Handles Me.ExcelWorkbookClosed
        Try
            ' Undoes the minimised state that btnStartExcel_Click sets before launching Excel.
            Me.WindowState = FormWindowState.Normal
            Me.Focus()
            Me.Update()
        Catch exc As InvalidOperationException
            MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, exc.Message, Environment.NewLine), String.Format("{0}", exc.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Settings"
    Private Sub Settings_Load()
        Try
            ' Values are read back as strings written by Settings_Save through Boolean.ToString,
            ' so CBool converts "True"/"False". When a key is missing, the defaults are AskUser
            ' True and Allowed False.
            _BackGroundUpdaterAskUser = CBool(SellaVia.Setting.GetValue("BackgroundUpdater", "AskUser", True))
            cGlobal.BackGroundUpdaterMustAsk = _BackGroundUpdaterAskUser
            cGlobal.BackgroundUpdaterAutomaticAllowed = CBool(SellaVia.Setting.GetValue("BackgroundUpdater", "Allowed", False))
        Catch exc As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, exc.Message, Environment.NewLine), String.Format("{0}", exc.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Settings_Save()
        ' With this flag set, no setting changed during the session is stored.
        If cGlobal.RunWithoutUseOfExistingUserSettings Then Return
        SellaVia.Setting.SetValue("BackgroundUpdater", "Allowed", cGlobal.BackgroundUpdaterAutomaticAllowed.ToString)
        SellaVia.Setting.SetValue("BackgroundUpdater", "AskUser", cGlobal.BackGroundUpdaterMustAsk.ToString)
        SellaVia.Setting.Save()
    End Sub

#End Region
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Order matters below: Settings_Load must run before BackGroundUpdate_Init reads the
        ' updater flags. KillMyworkingFiles relies on cGlobal.IsExcelx86, which the constructor
        ' already set.
        Me.MaximizeBox = False

        ' The configuration menu is kept only in terminal-server mode.
        If cGlobal.IsRunningOnCitrixOrTS Then
        Else
            mnuConfigFileDialog.Visible = False
            mnuConfigFileDialog.Enabled = False
        End If
        If cGlobal.RunWithoutUseOfExistingUserSettings = False Then Settings_Load()
        ' Removes a workbook or marker left from an earlier session before the watcher starts.
        KillMyworkingFiles(True)
        If cGlobal.IsRunningOnCitrixOrTS = False Then OnInitializationFinalised()

        Me.Text = String.Format("{0} {1} -  {2}", My.Resources.frmMain_MainTitel, Application.ProductVersion, cGlobal.RuntimeEnvironment)
        With ToolStripStatusLabel
            .Image = My.Resources.Information
            .Text = My.Resources.StatusMsg_PleaseClickTheStartButton
        End With
        Try
            ' FileSystemWatcher throws ArgumentException when the path is empty or the directory
            ' does not exist, which the first Catch reports.
            fsw = New System.IO.FileSystemWatcher(GetTempDirectoryPath)
            With fsw
                .Filter = _FileSystemWatcherFilter
                .IncludeSubdirectories = False
                ' Only file-name changes are reported, and only the Created event is handled.
                .NotifyFilter = NotifyFilters.FileName
                ' Events are raised on this form's thread, which owns the controls they update.
                .SynchronizingObject = Me
                .EnableRaisingEvents = True
            End With
        Catch argExc As ArgumentException
            MessageBox.Show(String.Format(My.Resources.FileSystemWatcher_ArgumentException, GetTempDirectoryPath), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch exc As System.Exception
            MessageBox.Show(String.Format(My.Resources.FileSystemWatcher_SystemException, Environment.NewLine, GetTempDirectoryPath), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' May show the modal updater question. It runs after MyBase.OnLoad, so Load handlers have
        ' already run.
        BackGroundUpdate_Init()
    End Sub

    Protected Sub OnInitializationFinalised()
        RaiseEvent InitializationFinalised(Me, System.EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ' Settings are saved before the delete attempt, so a failing delete cannot prevent them
        ' from being stored.
        Settings_Save()
        Try
            'Remove all temporary files
            Dim ExcelWorkBookName As String = String.Empty
            Select Case cGlobal.IsExcelx86
                Case True
                    ExcelWorkBookName = _ExcelWorkBookName_x86
                Case False
                    ExcelWorkBookName = _ExcelWorkBookName_x64
            End Select
            ' A workbook still open in Excel is locked, and File.Delete then raises IOException,
            ' which is reported. The close still goes ahead because e.Cancel is never set. Only
            ' the workbook is removed here; a leftover marker is cleared by
            ' KillMyworkingFiles(True) on the next start.
            If File.Exists(String.Format("{0}\{1}", Me.GetTempDirectoryPath, ExcelWorkBookName)) Then File.Delete(String.Format("{0}\{1}", Me.GetTempDirectoryPath, ExcelWorkBookName))
        Catch exc As IOException
            MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, exc.Message, Environment.NewLine), String.Format("{0}", exc.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If System.Diagnostics.Debugger.IsAttached Then
                MessageBox.Show(String.Format(My.Resources.PleaseEndTheCurrentRunningExcelProgram, Environment.NewLine, exc.Message), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Path.GetTempPath ends with a backslash, so callers that add "\" produce a doubled separator,
    ''' e.g. "C:\Temp\\qgoppeltatra.tmp", which Windows path handling accepts. In terminal-server
    ''' mode with Data unset, every call shows the warning and falls back to the temp path.
    ''' </summary>
    Private Function GetTempDirectoryPath() As String
        If cGlobal.IsRunningOnCitrixOrTS Then
            If Me.Data Is Nothing Then
                MessageBox.Show(String.Format("Configuration data is nothing{0}get path information of a temporary directory", Environment.NewLine), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return IO.Path.GetTempPath
            Else
                Return Me.Data.Path_ExcelWorkbook
            End If
        Else
            Return Path.GetTempPath
        End If
    End Function

    ''' <summary>
    ''' Passing Data marks a configured server launch: automatic updates and the updater question
    ''' are switched off and the update indicators are hidden. Excel detection then runs before the
    ''' form is shown, so its message boxes appear ahead of the main window.
    ''' </summary>
    Public Sub New(Optional ByVal Data As Citrix_TerminalServer_Config.cConfigData = Nothing)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        RadPanelBackgroundImage.BackgroundImage = My.Resources.frmMain_Background
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        If Not Data Is Nothing Then
            _Data = Data

            cGlobal.BackgroundUpdaterAutomaticAllowed = False
            _BackGroundUpdaterAskUser = False
            BackGroundUpdater_DoNotShow()
        End If

        ' Besides the return value, this sets cGlobal.IsExcelx86, and on failure it disables
        ' btnStartExcel.
        Dim InitResult As Boolean = Me.InitializeInternalSettings
        If InitResult = False Then
            Me.WindowState = FormWindowState.Normal
            ToolStripStatusLabel.Image = My.Resources._Error
            ToolStripStatusLabel.Text = My.Resources.StatusMsg_ProblemExcelNotFound
            Message_NoExcelFound()
        ElseIf InitResult = True Then
        End If


    End Sub
    ''' <summary>
    ''' Hashes the file through a read-only stream with an 8 KB buffer. BitConverter.ToString yields
    ''' uppercase pairs such as "9E-10-7D", and removing the dashes gives a 32-character string like
    ''' "9E107D…". btnStartExcel_Click compares this case-sensitively with
    ''' cGlobal.VerifyHashExcelWorkbook. On any error it shows a message and returns an empty
    ''' string.
    ''' </summary>
    Public Function MD5FileHash(ByVal _FileName As String) As String
        Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Try
            Dim FS As New System.IO.FileStream(_FileName, IO.FileMode.Open, IO.FileAccess.Read, System.IO.FileShare.Read, 8192)
            MD5.ComputeHash(FS)
            FS.Close()
            Return Replace(BitConverter.ToString(MD5.Hash), "-", "")
        Catch ex As Exception
            MessageBox.Show(My.Resources.msgErrorDuringVerify, _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return String.Empty
    End Function


    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuApplicationClose.Click
        Me.Close()
    End Sub

    Private Sub RegistrierungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuRegistration.Click
        ' Builds the registration object from cGlobal.RegCode and cGlobal.RegGeneralKey and shows
        ' the registration dialog modally; Using disposes the dialog afterwards.
        Dim SoftReg As SellaVia.SoftReg.IHDSoftReg = SellaVia.SoftReg.SRFactory.SoftReg(cGlobal.RegCode, cGlobal.RegGeneralKey)
        Using m As New SellaVia.SoftRegAuto.frmRegistration(SoftReg, False, False, True, False, "")
            m.ShowDialog()
        End Using
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        Dim m As New frmAbout
        m.ShowDialog()

    End Sub


    ''' <summary>
    ''' Writes the contents of inputStream to disk as file outputFile.
    ''' </summary>
    ''' <param name="inputStream">The stream pointing to the content to write to disk.</param>
    ''' <param name="outputFile">A physical path pointing to where the input stream's contents shall be written.</param>
    Private Shared Sub StreamToFile(ByVal inputStream As IO.Stream, ByVal outputFile As String, ByVal FileMode_ As IO.FileMode)

        'Validate the input arguments
        If inputStream Is Nothing Then
            ' GetManifestResourceStream returns Nothing for an unknown resource name, and that
            ' case ends up here. ExtractEmbeddedResourcefile does not catch it, so it propagates
            ' to btnStartExcel_Click.
            Throw New ArgumentNullException("StreamToFile - inputStream is null")
        End If

        If String.IsNullOrEmpty(outputFile) Then
            Throw New ArgumentException("StreamToFile - Argument null or empty.", "outputFile")
        End If

        'Write the contents of the input stream to disk
        Using oStream As New IO.FileStream(outputFile, FileMode_, IO.FileAccess.Write)

            ' Read may return fewer bytes than requested, so only length bytes are written each
            ' pass. A 10000-byte resource is copied as 4096, 4096 and 1808 bytes, and the loop
            ' stops when Read returns 0.
            Dim length As Integer = 0
            Dim buffer As Byte() = New Byte(4095) {}     '4K buffer

            length = inputStream.Read(buffer, 0, buffer.Length)
            While length <> 0
                oStream.Write(buffer, 0, length)
                length = inputStream.Read(buffer, 0, buffer.Length)
            End While
        End Using
    End Sub
    Private Function ExtractEmbeddedResourcefile(ByVal ResourceName As String, ByVal OutputFilename As String) As Boolean
        If String.IsNullOrEmpty(ResourceName) Or String.IsNullOrEmpty(OutputFilename) Then
            MessageBox.Show(My.Resources.msgMissingRequiredInformation, Application.ProductName & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' Delete first: the write below uses OpenOrCreate, so an older, longer copy would keep
        ' its trailing bytes and fail the hash check.
        If File.Exists(OutputFilename) Then
            Try
                File.Delete(OutputFilename)
            Catch ex As Exception
                MessageBox.Show(My.Resources.msgApplicationCannotBeStarted, _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        End If

        ' Resource names are the default namespace plus the file name, e.g.
        ' "ZendaRo_FPA.ZendaRo_Werte_64bit.xlsm".
        Dim currentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()


        StreamToFile(currentAssembly.GetManifestResourceStream(ResourceName), OutputFilename, IO.FileMode.OpenOrCreate)

        ' Success here only means that the file exists; its content is checked afterwards by the
        ' MD5 comparison in btnStartExcel_Click.
        Return (File.Exists(OutputFilename) AndAlso OutputFilename.Length > 0)
    End Function
    Private Sub ExtractUserPictureUsedByExcelWorkbook(ByVal ResourceName_ As String, ByVal TargetFilePath_ As String)
        ' The result is ignored, so a failed picture extraction shows its message but does not
        ' stop the launch.
        ExtractEmbeddedResourcefile(ResourceName_, TargetFilePath_)
    End Sub

    ''' <summary>
    ''' Returns False only when Excel is not installed or its exe is not found. An unsupported or
    ''' unknown version shows a message but still returns True and sets the bitness. _VersionOffice
    ''' is used only in the status text of StartExcel_Proc.
    ''' </summary>
    Private Function InitializeInternalSettings() As Boolean
        Dim DEXL As New DetectExcel
        Dim OfficeVersion As String = DEXL.OfficeVersion
        ' Both conditions are always evaluated, because And does not short-circuit.
        If DEXL.IsExcelInstalled And DEXL.ExcelExe_Found Then

            Select Case OfficeVersion
                Case "16.0"
                    _VersionOffice = "2016"
                Case "15.0"
                    _VersionOffice = "2013"
                ' Both internal numbers are labelled "2010" in the status text.
                Case "14.0", "13.0"
                    _VersionOffice = "2010"
                Case "12.0"
                    Me.Message_NotExpectedVersionFound()
                Case "11.0"
                    Me.Message_NotExpectedVersionFound()
                Case "10.0"
                    Me.Message_NotExpectedVersionFound()
                Case "9.0"
                    Me.Message_NotExpectedVersionFound()
                ' Any other string, for example "17.0", lands here. The method still continues and
                ' returns True.
                Case Else
                    Me.Message_NoExcelFound()
            End Select

        Else
            btnStartExcel.Enabled = False
            Return False
        End If

        ' Reached for every version string once Excel and its exe have been found, so the bitness
        ' is always set in that case.
        cGlobal.IsExcelx86 = Not DEXL.IsExcelx64
        Return True
    End Function
#Region "Messages"

    Private Sub Message_NoExcelFound()
        MessageBox.Show(String.Format(My.Resources.ExcelNotFoundMustExistAsLocalInstallation, Environment.NewLine), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Message_NotExpectedVersionFound()

        MessageBox.Show(String.Format(My.Resources.Excel2007OrHigherIsRequired, Environment.NewLine), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

    Private Sub btnStartExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStartExcel.Click

        ' Example: with the temp path "C:\Temp\" on 64-bit Excel, this gives
        ' "C:\Temp\ZendaRo_Werte_64bit.xlsm" and the resource name
        ' "ZendaRo_FPA.ZendaRo_Werte_64bit.xlsm".
        Dim myFilename As String = GetTempDirectoryPath()
        If Not myFilename.EndsWith("\") Then myFilename &= "\"
        Dim ResourceName As String = String.Empty
        Dim frm As frmExcelHint
        Select Case cGlobal.IsExcelx86
            Case True

                ResourceName = String.Format("ZendaRo_FPA.{0}", _ExcelWorkBookName_x86)
                myFilename &= _ExcelWorkBookName_x86
            Case False
                ResourceName = String.Format("ZendaRo_FPA.{0}", _ExcelWorkBookName_x64)
                myFilename &= _ExcelWorkBookName_x64
        End Select

        WorkbookPath = myFilename
        Dim success As Boolean = ExtractEmbeddedResourcefile(ResourceName, myFilename)
        Select Case success
            Case True

            Case False
                MessageBox.Show(My.Resources.msgErrorHasOccurred, _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        ' Hidden and System are set after extraction. The next extraction removes the file with
        ' File.Delete, which these attributes do not block.
        SetAttr(myFilename, FileAttribute.Hidden Or FileAttribute.System)

        ' Hashes the file as written to disk, so a truncated or altered extraction is rejected
        ' before Excel opens it.
        Dim ComputedHash As String = MD5FileHash(myFilename)
        If Not ComputedHash.Equals(cGlobal.VerifyHashExcelWorkbook) Then
            Me.WindowState = FormWindowState.Normal
            MessageBox.Show(String.Format("{0}{1}{2}{3}", My.Resources.msgExcelWorkbookDamaged, Environment.NewLine, Environment.NewLine, My.Resources.msgPleaseReinstallThisApplication), _MessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' With False, this blocks for about 2 s and then deletes the rejected copy.
            KillMyworkingFiles(False)
            Return
        End If

        ' The picture is placed next to the workbook in the same working directory.
        ExtractUserPictureUsedByExcelWorkbook("ZendaRo_FPA.Dalnono_neu.JPG", IO.Path.Combine(GetTempDirectoryPath, "Dalnono_neu.JPG"))

        ' Modal, so Excel starts only after the hint dialog has been dismissed.
        frm = New frmExcelHint
        frm.ShowDialog()

        Me.WindowState = FormWindowState.Minimized
        ' This class re-enables the button only in mnuConfigFileDialog_Click.
        btnStartExcel.Enabled = False
        StartExcel_Proc(myFilename)
    End Sub
    Public Property Data As Citrix_TerminalServer_Config.cConfigData
        Get
            Return _Data
        End Get
        Set(ByVal value As Citrix_TerminalServer_Config.cConfigData)
            _Data = value
        End Set
    End Property

    Public Property WorkbookPath As String
        Get
            Return _ExcelWorkbookPath
        End Get
        Set(ByVal value As String)
            _ExcelWorkbookPath = value
        End Set
    End Property

    Private Sub StartExcel_Proc(ByVal Filename As String)
        proc.EnableRaisingEvents = True
        proc.StartInfo.FileName = "excel.exe"
        ' The path is quoted so that a directory with spaces reaches Excel as one argument.
        proc.StartInfo.Arguments = String.Format("""{0}""", Filename)
        Try
            Dim Excel_Bits As String = String.Empty
            Select Case cGlobal.IsExcelx86
                Case True
                    Excel_Bits = "32 Bit"
                Case False
                    Excel_Bits = "64 Bit"
            End Select

            ' If Start fails, for example because excel.exe cannot be resolved, the Catch restores
            ' the window so that the error status is visible.
            proc.Start()
            ToolStripStatusLabel.Image = My.Resources.Check
            ToolStripStatusLabel.Text = String.Format("{0} - Vers. {1} {2}", My.Resources.StatusMsg_ExcelIsRunning, _VersionOffice, Excel_Bits)
        Catch exc As Exception
            Me.WindowState = FormWindowState.Normal
            ToolStripStatusLabel.Image = My.Resources._Error
            ToolStripStatusLabel.Text = My.Resources.StatusMsg_ProblemExcelNotFound
        End Try
    End Sub
    Private Sub btnBeenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBeenden.Click
        Me.Cursor = Cursors.WaitCursor

        With ToolStripStatusLabel
            .Image = My.Resources.Attention
            .Text = My.Resources.StatusMsg_ApplicationWillShutDown
        End With
        ' Refresh paints the status text right away, before the 250 ms Sleep blocks the UI thread.
        Me.Refresh()
        Me.Invalidate()

        System.Threading.Thread.Sleep(250)

        ' Me.Close then runs OnClosing, which saves settings. Its second delete attempt is skipped
        ' because File.Exists is already false.
        KillMyworkingFiles(True)

        Me.Close()
    End Sub

    Private Sub fsw_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fsw.Created
        ' Blocks the UI thread for the wait inside KillMyworkingFiles before the status text
        ' changes.
        KillMyworkingFiles(False)

        ' This runs on the UI thread, so the My.Resources text below is looked up in the form's
        ' current language.
        With ToolStripStatusLabel
            .Image = My.Resources.Attention
            .Text = My.Resources.Msg_TheExcelWorkbookWasClosed
        End With
        ' ShowMainForm runs synchronously here and brings the minimised window back.
        RaiseEvent ExcelWorkbookClosed()
    End Sub

    ''' <summary>
    ''' With True, the workbook and marker are deleted best-effort and errors are ignored. With
    ''' False, the UI thread blocks for at least 2 s before the check, called from fsw_Created or
    ''' from btnStartExcel_Click.
    ''' </summary>
    Private Sub KillMyworkingFiles(ByVal _DeleteTempFiles As Boolean)
        Dim FilenameTempFile As String = GetTempDirectoryPath()
        Dim WasDeleted As Boolean

        Dim FilenameTempFileToDelete As String = String.Format("{0}\{1}", FilenameTempFile, _FileSystemWatcherFilter)
        Dim Finished As Boolean

        ' Decremented only in the outer Catch; after four failures the loop is left.
        Dim RetryCount As Integer = 4
        Dim ExcelWorkBookName As String = String.Empty
        Select Case cGlobal.IsExcelx86
            Case True
                ExcelWorkBookName = String.Format("{0}\{1}", FilenameTempFile, _ExcelWorkBookName_x86)
            Case False
                ExcelWorkBookName = String.Format("{0}\{1}", FilenameTempFile, _ExcelWorkBookName_x64)
        End Select

        If _DeleteTempFiles Then
            If File.Exists(ExcelWorkBookName) Then
                Try
                    File.Delete(ExcelWorkBookName)
                Catch ex As Exception
                End Try
            End If
            If File.Exists(FilenameTempFileToDelete) Then
                Try
                    File.Delete(FilenameTempFileToDelete)
                Catch ex As Exception
                End Try
            End If
        Else

            Threading.Thread.Sleep(2000)
            While Not Finished
                ' If the workbook is already gone, only the marker is deleted and the method
                ' returns without showing the closing message.
                If IO.File.Exists(ExcelWorkBookName) Then
                    Try

                        If IO.File.Exists(ExcelWorkBookName) Then
                            ' file is not locked
                            Try
                                ' A failed delete is reported by the inner Catch and the loop
                                ' still ends because Finished is set. WasDeleted then stays False,
                                ' so no closing message appears.
                                File.Delete(ExcelWorkBookName)
                                WasDeleted = True
                                If System.Diagnostics.Debugger.IsAttached Then
                                    System.Diagnostics.Debugger.Break()
                                End If
                            Catch r As Exception
                                MessageBox.Show(r.Message)
                            End Try
                        End If

                        Finished = True
                    Catch ex As Exception
                        RetryCount -= 1
                        If RetryCount = 0 Then
                            Exit While
                        Else
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                        End If
                    End Try
                Else
                    ' The marker is deleted only on this branch. After a successful workbook
                    ' delete it remains until the next KillMyworkingFiles(True).
                    If IO.File.Exists(FilenameTempFileToDelete) Then
                        IO.File.Delete(FilenameTempFileToDelete)
                    End If
                    Return
                End If
            End While
            If WasDeleted Then MessageBox.Show(String.Format("{0}{1}{0}", Environment.NewLine, "Sie können nun das Programm Excel beenden"), "ZendaRo-FPA - Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ContactToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContactToolStripMenuItem.Click
        Using m As New frmContact
            m.ShowDialog()
        End Using
    End Sub

    Private Sub mnuWarranty_Click(sender As Object, e As EventArgs) Handles mnuWarranty.Click
        Using m As New frmWarranty
            m.ShowDialog()
        End Using
    End Sub

    Private Sub mnuUpdate_Click(sender As Object, e As EventArgs) Handles mnuUpdate.Click
        Try
            Dim UpdateWindow = New SellaVia.Update.WpfDialog.UpdateWindow
            ' Passes the entry assembly's version to the update dialog, and any exception is shown
            ' in a message box.
            UpdateWindow.ShowDialog(Reflection.Assembly.GetEntryAssembly.GetName.Version)
        Catch exc As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, exc.Message, Environment.NewLine), String.Format("{0}", exc.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub mnuDE_Click(sender As Object, e As EventArgs) Handles mnuDE.Click
        Setlanguage("de-DE")
    End Sub

    Private Sub mnuEN_Click(sender As Object, e As EventArgs) Handles mnuEN.Click
        Setlanguage("en-GB")
    End Sub
    Private Sub Setlanguage(Culture As String)
        ' Location and size are saved because applying the "$Me" resources can reset them to the
        ' designer values; they are restored afterwards.
        Dim p As Point = Me.Location
        Dim s As Size = Me.Size

        Dim m_CurrentCulture As New Globalization.CultureInfo(Culture)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(Me.GetType)

        ' Applies the form's own localized properties from its resources for the chosen culture.
        ' Missing values fall back through the standard resource chain, e.g. "en-GB" to "en" to
        ' the neutral resources.
        resources.ApplyResources(Me, "$Me", m_CurrentCulture)

        ApplyResourcesAllControls(Me, resources, m_CurrentCulture)
        ' Switching the thread cultures makes later My.Resources lookups and formatting use the
        ' new language.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Culture)

        Me.Size = s
        Me.Location = p

    End Sub
    ''' <summary>
    ''' Depth-first: a container's children are localized before the container itself, using each
    ''' control's Name as the resource key. Only members of Controls collections are visited;
    ''' ToolStripItem objects such as menu entries are not Controls.
    ''' </summary>
    Private Sub ApplyResourcesAllControls(ByVal control As Control, ByVal resManager As ComponentModel.ComponentResourceManager, ByVal cInfo As Globalization.CultureInfo)
        For Each ctrl As Control In control.Controls

            If ctrl.Controls.Count > 0 Then
                ApplyResourcesAllControls(ctrl, resManager, cInfo)
            End If
            resManager.ApplyResources(ctrl, ctrl.Name, cInfo)
        Next
    End Sub

    Private Sub mnuConfigFileDialog_Click(sender As Object, e As EventArgs) Handles mnuConfigFileDialog.Click

        Dim ConfigDataStore = New cConfigData

        ' Without a configuration file, a new default cConfigData replaces _Data.
        If IO.File.Exists(cGlobal.ServerConfigurationFileName) Then
            ConfigDataStore = cXML_Serializer.XMLDeSerialize(Of cConfigData)(cGlobal.ServerConfigurationFileName)
        End If
        _Data = ConfigDataStore

        ' The admin dialog edits the object held in _Data, so the check below sees the values
        ' entered there.
        If cGlobal.IsRunningOnCitrixOrTS Or Debugger.IsAttached Then
            Using Dialog_ As New frmAdminConfigCustomDialog(_Data, cGlobal.RegCode, cGlobal.RegGeneralKey)
                Dialog_.ShowDialog()
            End Using
        End If

        ' Compared case-insensitively through ToLower: a matching code enables the start button,
        ' anything else disables it.
        If Me.Data.AuthorisationCode.ToLower = cGlobal.RegGeneralKey.ToLower Then
            btnStartExcel.Enabled = True
        Else
            btnStartExcel.Enabled = False

        End If

    End Sub

#Region "start Background updater "
    Private Sub BackGroundUpdate_Init()
        ' Order: ask first, then reflect the resulting flag in the menu check, then start the
        ' check with that flag.
        If _BackGroundUpdaterAskUser Then BackgroundUpdater_AskUser()
        mnuUpdateAuto.Checked = cGlobal.BackgroundUpdaterAutomaticAllowed
        Check_BackGroundUpdate()
    End Sub
    ''' <summary>
    ''' Fragt User ob BackgroundUpdater erlaubt ist
    ''' </summary>
    ''' <returns>True wenn Backgroundupdater erlaubt ist, sonst false</returns>
    ''' <remarks></remarks>
    Private Function BackgroundUpdater_AskUser() As Boolean
        If _BackGroundUpdaterAskUser Then
            Dim ApplicationName As String = "Δ U - FPA"
            Dim ApplicationTitle As String = String.Format(My.Resources.BackGroundUpdaterAskUser_Caption, ApplicationName)
            Dim NewLine As String = Environment.NewLine
            Dim Message As String = String.Format(My.Resources.BackGroundUpdaterAskUser_Caption_0, ApplicationName, NewLine)
            Dim Message1 As String = String.Format(My.Resources.BackGroundUpdaterAskUser_Caption_1, NewLine)
            Dim Message2 As String = String.Format(My.Resources.BackGroundUpdaterAskUser_2, ApplicationName)

            Using dLgBackgroundUpdate As New frmCustomDialog(True, String.Format("{0}{1}{2}{3}{4}{5}", Message, NewLine, Message1, NewLine, Message2, NewLine), ApplicationTitle, 2, False)
                dLgBackgroundUpdate.ShowDialog()
                ' Only Yes allows automatic updates; any other result, including closing the
                ' dialog, turns them off.
                If dLgBackgroundUpdate.DialogResult = Windows.Forms.DialogResult.Yes Then
                    cGlobal.BackgroundUpdaterAutomaticAllowed = True
                Else
                    cGlobal.BackgroundUpdaterAutomaticAllowed = False
                End If

                ' A ticked checkbox sets the ask flag to False; an unticked one leaves it
                ' unchanged. Settings_Save stores the result on close.
                If dLgBackgroundUpdate.IsChecked Then _BackGroundUpdaterAskUser = Not dLgBackgroundUpdate.IsChecked
                cGlobal.BackGroundUpdaterMustAsk = _BackGroundUpdaterAskUser
            End Using
        End If
        Return cGlobal.BackgroundUpdaterAutomaticAllowed

    End Function

    Private Sub Check_BackGroundUpdate()

        ' This flag takes precedence over every other updater setting.
        If cGlobal.RunWithOutUpdateCheck = True Then
            BackGroundUpdater_DoNotShow()
            Return
        End If
        ' In terminal-server mode nothing happens here; the constructor already hid the indicators
        ' when Data was passed.
        If cGlobal.IsRunningOnCitrixOrTS = False Then

            ' A background search needs both automatic updates allowed and software registration
            ' not skipped.
            If cGlobal.BackgroundUpdaterAutomaticAllowed AndAlso cGlobal.RunWithoutSoftWareRegistration = False Then
                Dim CurrentApplicationName As String = Application.ProductName
                Dim BackgroundUpdateChecker As New BackgroundUpdateCheck
                ' When the search completes, the update indicators are hidden.
                AddHandler BackgroundUpdateChecker.UpdateSearchCompleted, AddressOf Disable_UpdateProgressBar
                BackgroundUpdateChecker.Start(CurrentApplicationName)
            Else
                BackGroundUpdater_DoNotShow()
            End If
        End If
    End Sub
    Private Sub BackGroundUpdater_DoNotShow()
        ToolStripStatusLabel_Update.Visible = False
        ToolStripProgressBar_Update.Visible = False
        ToolStripProgressBar_Update.Enabled = False
    End Sub
    Private Sub Disable_UpdateProgressBar(ByVal sender As Object, ByVal e As EventArgs)
        BackGroundUpdater_DoNotShow()
    End Sub

    Private Sub mnuUpdateAuto_Click(sender As Object, e As EventArgs) Handles mnuUpdateAuto.Click
        ' Copies the menu check state into cGlobal; Settings_Save persists it on close.
        cGlobal.BackgroundUpdaterAutomaticAllowed = mnuUpdateAuto.Checked
    End Sub

    Private Sub mnuAskMeAutoCheck_Click(sender As Object, e As EventArgs) Handles mnuAskMeAutoCheck.Click
        ' Stored in cGlobal and persisted by Settings_Save; Settings_Load reads it back on the
        ' next start.
        cGlobal.BackGroundUpdaterMustAsk = mnuAskMeAutoCheck.Checked
    End Sub
#End Region

    Private Sub RadPanelButtons_Paint(sender As Object, e As PaintEventArgs) Handles RadPanelButtons.Paint

    End Sub
End Class
