Imports Microsoft.Win32

Namespace WinAPI

    ''' <summary>
    ''' Reads from the registry (HKLM\SOFTWARE\Microsoft\Office) which Office version is installed
    ''' and whether one of its applications is.
    ''' </summary>
    Public Class WinAPI

        Public Enum eOfficeApps
            XL
        End Enum

        Private Const OfficeKey As String = "SOFTWARE\Microsoft\Office"
        Private Shared ReadOnly AppKeyNames As New Dictionary(Of eOfficeApps, String) From {{eOfficeApps.XL, "Excel"}}

        ''' <summary>
        ''' The highest version key "N.0" under the Office key, "" when there is none.
        ''' </summary>
        Public ReadOnly Property OfficeMaxVersion As String
            Get
                Dim maxVersion As String = String.Empty
                Dim maxNumber As Double = Double.NegativeInfinity
                Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(OfficeKey)
                    If key Is Nothing Then Return maxVersion
                    For Each name As String In key.GetSubKeyNames
                        Dim number As Double
                        If name.EndsWith(".0") AndAlso Double.TryParse(name, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, number) AndAlso number > maxNumber Then
                            maxNumber = number
                            maxVersion = name
                        End If
                    Next
                End Using
                Return maxVersion
            End Get
        End Property

        ''' <summary>
        ''' True when the application's InstallRoot of the highest Office version has a Path.
        ''' </summary>
        Public Function IsOfficeAppInstalled(ByVal app As eOfficeApps) As Boolean
            Dim version As String = OfficeMaxVersion
            If version = "" Then Return False
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(String.Format("{0}\{1}\{2}\InstallRoot", OfficeKey, version, AppKeyNames(app)))
                Return key IsNot Nothing AndAlso Not String.IsNullOrEmpty(CStr(key.GetValue("Path")))
            End Using
        End Function

    End Class

End Namespace
