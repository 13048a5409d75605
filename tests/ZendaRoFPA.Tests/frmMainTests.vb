''' <summary>
''' The workbook check of the Start button. frmMain is only constructed (it detects Excel, so an
''' Excel is registered first), never shown.
''' </summary>
<Collection("ZendaRoFPA")>
Public Class frmMainTests

    <Fact>
    Public Sub EmbeddedWorkbooks_MatchTheirHash_ChangedCopyDoesNot()
        Dim wasX86 As Boolean = cGlobal.IsExcelx86
        Try
            Using excel As New ExcelInstall()
                excel.WriteExcelExe(&H10B)
                Dim main As New frmMain
                For Each x86 As Boolean In {True, False}
                    cGlobal.IsExcelx86 = x86
                    Dim workbook As String = excel.Folder & "workbook.xlsm"
                    Using resource As Stream = GetType(frmMain).Assembly.GetManifestResourceStream($"ZendaRo_FPA.ZendaRo_Werte_{If(x86, 32, 64)}bit.xlsm"),
                          copy As FileStream = File.Create(workbook)
                        resource.CopyTo(copy)
                    End Using

                    Assert.Equal(cGlobal.VerifyHashExcelWorkbook, main.MD5FileHash(workbook))
                    Dim bytes As Byte() = File.ReadAllBytes(workbook)
                    bytes(0) = bytes(0) Xor CByte(1)
                    File.WriteAllBytes(workbook, bytes)
                    Assert.NotEqual(cGlobal.VerifyHashExcelWorkbook, main.MD5FileHash(workbook))
                Next
                main.Dispose()
            End Using
        Finally
            cGlobal.IsExcelx86 = wasX86
        End Try
    End Sub

End Class
