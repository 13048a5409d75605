Imports System.IO

Public Class cCommonMessages
    ''' <summary>
    ''' Shows the framework-required notice as a stop box. The body is msg0, a blank line, msg1 to
    ''' msg3, another blank line, then msg4 to msg6.
    ''' </summary>
    Public Shared Sub MessageFramework_3_required()
        Dim caption As String = String.Format("{0} - {1}", Application.ProductName, My.Resources.Msg_Framework_3_required_Caption)

        Dim msg0 As String = My.Resources.Msg_Framework_3_required_0
        Dim msg1 As String = My.Resources.Msg_Framework_3_required_1
        Dim msg2 As String = My.Resources.Msg_Framework_3_required_2
        Dim msg3 As String = My.Resources.Msg_Framework_3_required_3
        Dim msg4 As String = My.Resources.Msg_Framework_3_required_4
        Dim msg5 As String = My.Resources.Msg_Framework_3_required_5
        Dim msg6 As String = My.Resources.Msg_Framework_3_required_6

        ' Index 0 is the line break and 1 to 7 are msg0 to msg6, so a doubled {0} makes a blank
        ' line.
        Dim msg As String = String.Format("{1}{0}{0}" +
                                          "{2}{0}" +
                                          "{3}{0}" +
                                          "{4}{0}{0}" +
                                          "{5}{0}" +
                                          "{6}{0}" +
                                          "{7}",
                                          Environment.NewLine,
                                          msg0,
                                          msg1,
                                          msg2,
                                          msg3,
                                          msg4,
                                          msg5,
                                          msg6)

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Stop)

    End Sub

End Class

''' <summary>
''' Lists the .NET Framework folders under the Windows directory and sets the per-version flags
''' once, in the constructor.
''' </summary>
Public Class NetFrameworkVersion

    ''' <summary>
    ''' Path of the .NET Framework installation
    ''' [Windows]\Microsoft.NET\Framework
    ''' </summary>
    Private Const FRAMEWORK_PATH As String = "\Microsoft.NET\Framework"

#Region " variables "
    Private Const _WINDIR1 As String = "windir"
    Private Const _WINDIR2 As String = "SystemRoot"

    ''' <summary>
    ''' Is .NET Framework 1.0 installed?
    ''' </summary>
    Private _Version_1 As Boolean

    ''' <summary>
    ''' Is .NET Framework 1.1 installed?
    ''' </summary>
    Private _Version_11 As Boolean

    ''' <summary>
    ''' Is .NET Framework 2.0 installed?
    ''' </summary>
    Private _Version_2 As Boolean

    ''' <summary>
    ''' Is .NET Framework 3.0 installed?
    ''' </summary>
    Private _Version_3 As Boolean

    ''' <summary>
    ''' Is .NET Framework 3.5 installed?
    ''' </summary>
    Private _Version_35 As Boolean

    ''' <summary>
    ''' Is .NET Framework 4 installed?
    ''' </summary>
    Private _Version_4 As Boolean

    ''' <summary>
    ''' .NET Framework 1.0 version string
    ''' </summary>
    Private _FrameworkVersionNo_1 As String = String.Empty

    ''' <summary>
    ''' .NET Framework 1.1 version string
    ''' </summary>
    Private _FrameworkVersionNo_11 As String = String.Empty

    ''' <summary>
    ''' .NET Framework 2.0 version string
    ''' </summary>
    Private _FrameworkVersionNo_2 As String = String.Empty

    ''' <summary>
    ''' .NET Framework 3.0 version string
    ''' </summary>
    Private _FrameworkVersionNo_3 As String = String.Empty

    ''' <summary>
    ''' .NET Framework 3.5 version string
    ''' </summary>
    Private _FrameworkVersionNo_35 As String = String.Empty

    ''' <summary>
    ''' .NET Framework 4 version string
    ''' </summary>
    Private _FrameworkVersionNo_4 As String = String.Empty

    ''' <summary>
    ''' The individual version strings.
    ''' </summary>
    Private AllVersion() As String

    ''' <summary>
    ''' List of .NET Framework versions which are installed on the system.
    ''' </summary>
    Private _Versions As New List(Of String)

#End Region


    ''' <summary>
    ''' Initializes a new instance of the NetFrameworkVersion class.
    ''' </summary>
    Public Sub New()
        ' Reading the property runs the whole scan. The result is thrown away, and only the fields
        ' it fills are kept.
        Dim dummy As String = Me.DetectInstalledFrameworkVersions
    End Sub


    ''' <summary>
    ''' Is .NET Framework 1.0 installed?
    ''' </summary>
    Public ReadOnly Property Framework_1_IsInstalled() As Boolean
        Get
            Return _Version_1
        End Get
    End Property
    Public ReadOnly Property FrameworkVersionNo_1() As String
        Get
            Return _FrameworkVersionNo_1
        End Get
    End Property

    Public ReadOnly Property FrameworkVersionNo_11() As String
        Get
            Return _FrameworkVersionNo_11
        End Get
    End Property
    ''' <summary>
    ''' Is .NET Framework 1.1 installed?
    ''' </summary>
    Public ReadOnly Property Framework_11_IsInstalled() As Boolean
        Get
            Return _Version_11
        End Get
    End Property

    ''' <summary>
    ''' Is .NET Framework 2.0 installed?
    ''' </summary>
    Public ReadOnly Property Framework_2_IsInstalled() As Boolean
        Get
            Return _Version_2
        End Get
    End Property
    Public ReadOnly Property FrameworkVersionNo_2() As String
        Get
            Return _FrameworkVersionNo_2
        End Get
    End Property

    ''' <summary>
    ''' Is .NET Framework 3.0 installed?
    ''' </summary>
    Public ReadOnly Property Framework_3_IsInstalled() As Boolean
        Get

            Return _Version_3
        End Get
    End Property
    Public ReadOnly Property FrameworkVersionNo_3() As String
        Get
            Return _FrameworkVersionNo_3
        End Get
    End Property

    ''' <summary>
    ''' Is .NET Framework 3.5 installed?
    ''' </summary>
    Public ReadOnly Property Framework_35_IsInstalled() As Boolean
        Get

            Return _Version_35
        End Get
    End Property
    Public ReadOnly Property FrameworkVersionNo_35() As String
        Get
            Return _FrameworkVersionNo_35

        End Get
    End Property

    Public ReadOnly Property FrameworkVersionNo_4() As String
        Get
            Return _FrameworkVersionNo_4
        End Get
    End Property

    ''' <summary>
    ''' Is .NET Framework 4 installed?
    ''' </summary>
    Public ReadOnly Property Framework_4_IsInstalled() As Boolean
        Get
            Return _Version_4
        End Get
    End Property


    Public ReadOnly Property Versions() As List(Of String)
        Get
            Return _Versions
        End Get
    End Property
    ''' <summary>
    ''' Every read scans the folder again and lists its versions anew in _Versions. Only a
    ''' SecurityException becomes "Unknown". Any other error from listing the folder, such as a
    ''' missing directory, reaches the caller.
    ''' </summary>
    Public ReadOnly Property DetectInstalledFrameworkVersions() As String
        Get
            Try
                Return DetermineFrameworkVersion(NetFrameworkInstallationPath)
            Catch e As System.Security.SecurityException
                Return "Unknown"
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Determines the installed .NET Framework version.
    ''' </summary>
    ''' <param name="installationPath">The installation path.</param>
    Private Function DetermineFrameworkVersion(ByVal installationPath As String) As String
        ' get all directories starting with "v"
        AllVersion = Directory.GetDirectories(installationPath, "v*")
        _Versions.Clear()
        ' Stays empty when no "v*" folder exists, and then empty is returned.
        Dim fwVersion As String = String.Empty

        ' loop through the directories
        For Each version As String In AllVersion
            ' get the framework version
            fwVersion = ExtractFrameworkVersionNo(version)
            ' Holds the number without the leading "v", e.g. "2.0" for folder "v2.0".
            _Versions.Add(fwVersion)
        Next

        ' Matching is by substring, so one entry can set several flags. When several entries match
        ' the same slot, the one listed later wins.
        For Each version As String In _Versions
            If version.Contains("1.0") Then
                _Version_1 = True
                _FrameworkVersionNo_1 = version
            End If

            If version.Contains("1.1") Then
                _Version_11 = True
                _FrameworkVersionNo_11 = version
            End If

            If version.Contains("2.0") Then
                _Version_2 = True
                _FrameworkVersionNo_2 = version
            End If

            If version.Contains("3.0") Then
                _Version_3 = True
                _FrameworkVersionNo_3 = version
            End If

            If version.Contains("3.5") Then
                _Version_35 = True
                _FrameworkVersionNo_35 = version
            End If

            If version.Contains("4.0") Then
                _Version_4 = True
                _FrameworkVersionNo_4 = version
            End If

        Next
        ' The value from the last folder enumerated, not necessarily the highest version.
        Return fwVersion
    End Function


    ''' <summary>
    ''' Extracts the .NET Framework version number from 
    ''' the supplied string.
    ''' </summary>
    ''' <param name="directory">The string directory to extract from.</param>
    Private Shared Function ExtractFrameworkVersionNo(ByVal directory As String) As String
        ' The +2 skips both the backslash and the "v". For example "...\Framework\v3.5" gives
        ' index of "\" + 2, which yields "3.5".
        Dim n As Integer = directory.LastIndexOf("\") + 2
        Return directory.Substring(n, directory.Length - n)
    End Function


    Public Shared ReadOnly Property NetFrameworkInstallationPath() As String
        Get
            ' If neither variable is set, the Windows path part is empty and only
            ' "\Microsoft.NET\Framework" is returned.
            Return String.Format("{0}{1}", [WindowsPath], FRAMEWORK_PATH)
        End Get
    End Property


    ''' <summary>
    ''' Path of Windows installation
    ''' e.g. C:\Windows
    ''' </summary>
    Public Shared ReadOnly Property WindowsPath() As String
        Get
            ' "windir" is tried first, and "SystemRoot" is used only when it is missing or empty.
            ' The result can be Nothing if both are unset.
            Dim myPath As String = Environment.GetEnvironmentVariable(_WINDIR1)

            If String.IsNullOrEmpty(myPath) Then
                myPath = Environment.GetEnvironmentVariable(_WINDIR2)
            End If

            Return myPath
        End Get
    End Property

End Class

''' <summary>
''' Process-wide settings shared across the application. They are set by start options and startup
''' detection in cStartProcess.Main.
''' </summary>
Public Class cGlobal

    Public Const ExcelWorkBookName_x86 As String = "ZendaRo_Werte_32bit.xlsm"
    Public Const ExcelWorkBookName_x64 As String = "ZendaRo_Werte_64bit.xlsm"

    Public Shared IsBeta As Boolean

    Public Shared Version As String = Application.ProductVersion
    Private Shared _IP_AdressDalnonoWebsite As String = My.Settings.IP_AdressDalnonoWebsite

#Region " Variables BackgroundUpdater "

    ''' <summary>
    '''  If this property is <c>True</c> an existing new Version of the software will be downloaded and installed automatically.
    ''' </summary>
    ''' 
    Private Shared _BackgroundUpdaterAutomaticAllowed As Boolean

    ''' <summary>
    ''' If this property is <c>True</c> the Updater will ask for permission to download and install a new available version.
    ''' </summary>
    ''' 
    Private Shared _BackGroundUpdaterMustAsk As Boolean

#End Region

    ''' <summary>
    '''  Will be set to <c>True</c> if the user has granted permission
    ''' </summary>
    ''' 
    Private Shared _IsOnline As Boolean

    Public Shared IsGlobalDebug As Boolean
    Private Shared _RunWithoutSoftWareRegistration As Boolean
    Private Shared _RunWithOutUpdateCheck As Boolean
    Private Shared _RunWithoutUseOfExistingUserSettings As Boolean

    Private Shared _RunWithoutUseOfVirtualizedEnvironment As Boolean
    ''' <summary>
    ''' Must match the "Local" value cStartProcess compares against. Main overwrites it with the
    ''' detected environment.
    ''' </summary>
    Private Shared _RuntimeEnvironment As String = "Local"
    Private Shared _EnvironmentRuntime As String = String.Empty
    ''' <summary>
    ''' Resolved once, when the class is first used, from the executing assembly's folder.
    ''' </summary>
    Public Shared StartupPath As String = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName
    Private Shared _ServerConfigurationFileName As String = String.Empty
    Private Shared _isICT_Version As Boolean

    Public Shared ReadyForPreview As Boolean = True

    ''' <summary>
    ''' Three digit Number. Will be used to embed the Regcode into the final executable
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared RegCode As String = "271"

    ''' <summary>
    ''' This key is a general key applicable for all softwares
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared RegGeneralKey As String = "REG_GENERAL_KEY_PLACEHOLDER"

    Private Shared Hash_x86 As String = "D677637DEB1A4369D0BD3D80FB3EB0E2"
    Private Shared Hash_x64 As String = "13D070DA1252CFC0436333B1A511949A"

    ''' <summary>
    ''' Defines if the used xl workbook is x64 or x86
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _isExcelx86 As Boolean = True

    Public Shared KeyOk As Boolean = False

    Public Shared Function ProductName() As String
        Return Application.ProductName
    End Function

    Public Shared Property RunWithoutSoftWareRegistration() As Boolean

        Get
            Return _RunWithoutSoftWareRegistration
        End Get

        Set(ByVal value As Boolean)
            _RunWithoutSoftWareRegistration = value
        End Set

    End Property

    Public Shared Property RunWithOutUpdateCheck() As Boolean

        Get
            Return _RunWithOutUpdateCheck
        End Get

        Set(ByVal value As Boolean)
            _RunWithOutUpdateCheck = value
        End Set

    End Property

    Public Shared Property RunWithoutUseOfExistingUserSettings() As Boolean

        Get
            Return _RunWithoutUseOfExistingUserSettings
        End Get

        Set(ByVal value As Boolean)
            _RunWithoutUseOfExistingUserSettings = value
        End Set

    End Property

    ''' <summary>
    ''' Picks the expected workbook hash by bitness. Because _isExcelx86 starts as True, the x86
    ''' value is used until IsExcelx86 is set to False.
    ''' </summary>
    Public Shared Function VerifyHashExcelWorkbook() As String

        Dim s As String = String.Empty

        Select Case _isExcelx86

            Case True

                s = Hash_x86

            Case False

                s = Hash_x64

        End Select

        Return s

    End Function

    Public Shared Property RunWithoutUseOfVirtualizedEnvironment() As Boolean
        Get
            Return _RunWithoutUseOfVirtualizedEnvironment
        End Get
        Set(ByVal value As Boolean)
            _RunWithoutUseOfVirtualizedEnvironment = value
        End Set
    End Property

    Public Shared Sub Msg_NoEmailClient()

        Dim ln As String = Environment.NewLine

        Dim line1 As String = My.Resources.Msg_NoEmailClient_1
        Dim line2 As String = My.Resources.Msg_NoEmailClient_2
        Dim line3 As String = My.Resources.Msg_NoEmailClient_3
        Dim caption As String = My.Resources.Msg_NoEmailClient_0
        ' Three lines joined by line breaks. The caption comes from a separate resource.
        Dim msg As String = String.Format("{1}{0}{2}{0}{3}",
                                          ln,
                                          line1,
                                          line2,
                                          line3)
        ' Any exception from showing the box is swallowed, so the caller never fails because of
        ' this message.
        Try

            MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception

        End Try

    End Sub

    Public Shared Property EnvironmentRuntime() As String
        Get
            Return _EnvironmentRuntime
        End Get
        Set(ByVal value As String)
            _EnvironmentRuntime = value
        End Set
    End Property

    Public Shared ReadOnly Property IP_AdressDalnonoWebsite() As String
        Get
            Return _IP_AdressDalnonoWebsite
        End Get
    End Property

    Public Shared Property IsExcelx86() As Boolean
        Get
            Return _isExcelx86
        End Get
        Set(ByVal value As Boolean)
            _isExcelx86 = value
        End Set
    End Property

    Public Shared Property IsICT_Version() As Boolean
        Get
            Return _isICT_Version
        End Get
        Set(ByVal value As Boolean)
            _isICT_Version = value
        End Set
    End Property

    ''' <summary>
    ''' Will be set to <c>True</c> if the user has granted permission
    ''' </summary>
    ''' 
    Public Shared Property IsOnline() As Boolean
        Get
            Return _IsOnline
        End Get
        Set(ByVal value As Boolean)
            _IsOnline = value
        End Set
    End Property

    Public Shared Property IsRunningOnCitrixOrTS() As Boolean

        Get
            Return _IsRunningOnCitrixOrTS
        End Get

        Set(ByVal value As Boolean)
            _IsRunningOnCitrixOrTS = value
        End Set

    End Property

    Private Shared _IsRunningOnCitrixOrTS As Boolean

    Public Shared Property RuntimeEnvironment() As String

        Get
            Return _RuntimeEnvironment
        End Get

        Set(ByVal v As String)
            _RuntimeEnvironment = v
        End Set

    End Property

    Public Shared Property ServerConfigurationFileName() As String

        Get
            Return _ServerConfigurationFileName
        End Get

        Set(ByVal value As String)
            _ServerConfigurationFileName = value
        End Set

    End Property

    ''' <summary>
    ''' Public field with no setter logic. Nothing in this class assigns it.
    ''' </summary>
    Public Shared _CurrentCulture As Globalization.CultureInfo

    Public Shared Property BackgroundUpdaterAutomaticAllowed() As Boolean
        Get
            Return _BackgroundUpdaterAutomaticAllowed
        End Get
        Set(ByVal value As Boolean)
            _BackgroundUpdaterAutomaticAllowed = value
        End Set
    End Property

    Public Shared Property BackGroundUpdaterMustAsk() As Boolean
        Get
            Return _BackGroundUpdaterMustAsk
        End Get
        Set(ByVal value As Boolean)
            _BackGroundUpdaterMustAsk = value
        End Set
    End Property


End Class
