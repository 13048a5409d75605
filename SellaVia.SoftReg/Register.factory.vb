''' <summary>
''' Lazily creates one shared registration object on first request and returns that same instance to
''' every caller, whichever overload is used.
''' </summary>
Public Class SRFactory
    Private Shared _SoftReg As IHDSoftReg = Nothing

    Public Shared Function SoftReg() As IHDSoftReg
        If _SoftReg Is Nothing Then
            _SoftReg = LoadSoftReg()
        End If
        Return _SoftReg
    End Function


    Public Shared Function SoftReg(ByVal programID As String, ByVal generalKey As String) As IHDSoftReg
        If _SoftReg Is Nothing Then
            _SoftReg = LoadSoftReg()
        End If

        If _SoftReg IsNot Nothing Then
            ' These assignments change the shared instance, so earlier callers of either overload
            ' see the new program ID and general key too.
            _SoftReg.ProgramID = programID
            _SoftReg.GeneralKey = generalKey
        End If

        Return _SoftReg
    End Function


    Private Shared Function LoadSoftReg() As IHDSoftReg
        Return New SoftwareRegistration
    End Function
End Class 'SRFactory
