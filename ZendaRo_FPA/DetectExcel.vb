' Finds out once, when constructed, whether Excel is installed, where its executable is according
' to the App Paths registry entry, and whether that executable is a 64-bit image. The constructor
' takes the Office version and install flag from the WinAPI helper, builds the path from the
' registry, checks that the file exists, and on a 64-bit OS reads the file's PE header. Results
' are stored in fields and only read back through read-only properties, so nothing is measured
' again after construction.
Option Strict On
Option Explicit On

Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO

Public Class DetectExcel

    Private _OfficeVersion As String = String.Empty
    Private _isExcelInstalled As Boolean
    Private _PathToExcelExe As String = String.Empty
    Private _ExcelExe_Found As Boolean
    ''' <summary>
    ''' Fixed when the instance is created; the constructor reads it through IsX64OperatingSystem to
    ''' decide whether the PE header is inspected at all.
    ''' </summary>
    Private _IsX64OperatingSystem As Boolean = Environment.Is64BitOperatingSystem
    ''' <summary>
    ''' Gathers a diagnostic message from CheckIsFile64bit.
    ''' </summary>
    Private _DummyText_is64Bit As String = String.Empty
    Private _isExcelx64 As Boolean

    Public Sub New()
        Dim Api As New WinAPI.WinAPI

        _OfficeVersion = Api.OfficeMaxVersion
        _isExcelInstalled = Api.IsOfficeAppInstalled(WinAPI.WinAPI.eOfficeApps.XL)
        _PathToExcelExe = PathToExcelExe_FromRegistry()

        ' The registry helper returns an empty string when it fails; a missing Path value still
        ' yields the relative name "excel.exe", which File.Exists then resolves against the
        ' current directory.
        If Not String.IsNullOrEmpty(_PathToExcelExe) AndAlso _PathToExcelExe.Length > 1 Then
            If File.Exists(_PathToExcelExe) Then _ExcelExe_Found = True

            ' On a 32-bit OS, or when the file is missing, _isExcelx64 keeps its default False
            ' without the file being opened.
            If IsX64OperatingSystem AndAlso _ExcelExe_Found Then
                ' Opened read-only with FileShare.Read, so other processes can still read the
                ' executable.
                Using fs As New FileStream(_PathToExcelExe, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
                    _isExcelx64 = CheckIsFile64bit(fs)
                End Using
            End If
        Else
        End If
    End Sub
    Private Function CheckIsFile64bit(filestream As FileStream) As Boolean


        Dim is64Bit As Boolean = False
        Dim bBuffer As Byte() = New Byte(3) {}

        ' In the PE format, offset 60 (0x3C) of the DOS header holds the 4-byte little-endian
        ' offset of the "PE\0\0" signature.
        filestream.Seek(60, SeekOrigin.Begin)
        filestream.Read(bBuffer, 0, 4)
        Dim iAddress As Integer = BitConverter.ToInt32(bBuffer, 0)
        If iAddress > 60 Then
            bBuffer = New Byte(3) {}
            filestream.Seek(iAddress, SeekOrigin.Begin)
            filestream.Read(bBuffer, 0, 4)
            ' For example, a stored offset of 0x80 points to byte 128: the signature sits there,
            ' the 20-byte COFF header follows, and the optional-header magic is read at byte 152.
            If bBuffer(0) = &H50 AndAlso bBuffer(1) = &H45 AndAlso bBuffer(2) = &H0 AndAlso bBuffer(3) = &H0 Then
                ' PE00
                bBuffer = New Byte(19) {}
                filestream.Read(bBuffer, 0, 20)
                bBuffer = New Byte(1) {}
                filestream.Read(bBuffer, 0, 2)
                Dim i As Integer = BitConverter.ToInt16(bBuffer, 0)
                ' The magic 0x10B marks a PE32 (32-bit) image and 0x20B a PE32+ (64-bit) image;
                ' any other value leaves the result False.
                If i = &H10B Then
                    '32bit
                    _DummyText_is64Bit &= String.Format("File {0} is 32bit!" & Environment.NewLine, filestream.Name)
                ElseIf i = &H20B Then
                    '64bit
                    _DummyText_is64Bit &= String.Format("File {0} is 64bit!" & Environment.NewLine, filestream.Name)
                    is64Bit = True
                End If
            Else
                _DummyText_is64Bit = "No PE File!"
                Return is64Bit
            End If
        Else
            _DummyText_is64Bit = "Wrong Offset or no PE File!"
            Return is64Bit
        End If

        Return is64Bit
    End Function
    Public ReadOnly Property ExcelExe_Found As Boolean
        Get
            Return _ExcelExe_Found
        End Get
    End Property
    Public ReadOnly Property IsExcelInstalled As Boolean
        Get
            Return _isExcelInstalled
        End Get
    End Property
    Public ReadOnly Property IsExcelx64 As Boolean
        Get
            Return _isExcelx64
        End Get
    End Property
    Public ReadOnly Property IsX64OperatingSystem As Boolean
        Get
            Return _IsX64OperatingSystem
        End Get
    End Property
    Public ReadOnly Property OfficeVersion As String
        Get
            Return _OfficeVersion
        End Get
    End Property
    Public ReadOnly Property PathToExcelExe As String
        Get
            Return _PathToExcelExe
        End Get
    End Property
    Private Function PathToExcelExe_FromRegistry() As String

        Try
            Dim o As Object
            ' When the key is absent, OpenSubKey returns Nothing and key.GetValue throws the
            ' NullReferenceException handled below, giving an empty path.
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe")
                o = key.GetValue("Path")
            End Using
            ' The stored folder is joined to "excel.exe" with no separator, so it must already end
            ' with a backslash.
            Return $"{o}excel.exe"
        Catch ex As NullReferenceException
            Return String.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Dalnono", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        End Try

    End Function
End Class
