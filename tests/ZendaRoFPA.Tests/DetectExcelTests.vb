''' <summary>
''' Registers a temporary Excel 16.0 install and checks that DetectExcel finds the version, then
''' excel.exe and, from its PE header, its bitness.
''' </summary>
<Collection("ZendaRoFPA")>
Public Class DetectExcelTests

    <Fact>
    Public Sub Excel16Registered_FindsVersionAndExeAndItsBitness()
        Using excel As New ExcelInstall()
            Dim withoutExe As New DetectExcel

            Assert.True(withoutExe.IsExcelInstalled)
            Assert.Equal("16.0", withoutExe.OfficeVersion)
            Assert.False(withoutExe.ExcelExe_Found)

            ' &H10B is the PE32 magic and &H20B the PE32+ (64-bit) one.
            excel.WriteExcelExe(&H10B)
            Dim pe32 As New DetectExcel
            Assert.True(pe32.ExcelExe_Found)
            Assert.False(pe32.IsExcelx64)

            excel.WriteExcelExe(&H20B)
            Assert.True(New DetectExcel().IsExcelx64)
        End Using
    End Sub

End Class
