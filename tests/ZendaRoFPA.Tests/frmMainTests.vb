''' <summary>
''' The workbook check of the Start button, the configuration menu and the watch for Excel's marker
''' file. frmMain detects Excel, so an Excel is registered first.
''' </summary>
<Collection("ZendaRoFPA")>
Public Class frmMainTests

    <Fact>
    Public Sub EmbeddedWorkbooks_MatchTheirHash_ChangedCopyDoesNot()
        ' cGlobal is shared by every test in the collection, so the bitness flag is saved here and
        ' put back in Finally.
        Dim wasX86 As Boolean = cGlobal.IsExcelx86
        Try
            Using excel As New ExcelInstall()
                excel.WriteExcelExe(&H10B)
                Dim main As New frmMain
                ' For each bitness, the test expects VerifyHashExcelWorkbook to follow
                ' cGlobal.IsExcelx86 and match that bitness's embedded workbook.
                For Each x86 As Boolean In {True, False}
                    cGlobal.IsExcelx86 = x86
                    Dim workbook As String = excel.Folder & "workbook.xlsm"
                    ' True picks "ZendaRo_Werte_32bit.xlsm" and False the 64bit workbook, which is
                    ' then copied into the temporary folder.
                    Using resource As Stream = GetType(frmMain).Assembly.GetManifestResourceStream($"ZendaRo_FPA.ZendaRo_Werte_{If(x86, 32, 64)}bit.xlsm"),
                          copy As FileStream = File.Create(workbook)
                        resource.CopyTo(copy)
                    End Using

                    Assert.Equal(cGlobal.VerifyHashExcelWorkbook, main.MD5FileHash(workbook))
                    Dim bytes As Byte() = File.ReadAllBytes(workbook)
                    ' Flipping the lowest bit of the first byte is the smallest change, yet MD5
                    ' must no longer match.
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

    <Fact>
    Public Sub ConfigMenu_WithoutConfigFile_LeavesStartDisabled()
        Dim wasFileName As String = cGlobal.ServerConfigurationFileName
        Try
            Using excel As New ExcelInstall()
                excel.WriteExcelExe(&H10B)
                ' This file is never created, so the configuration menu finds none.
                cGlobal.ServerConfigurationFileName = excel.Folder & "Dalnono_config.cfg"
                Using main As New frmMain
                    Dim start As Control = main.Controls.Find("btnStartExcel", True)(0)
                    Assert.True(start.Enabled)
                    ' The item sits in the dropdown of ToolStripMenuItem1 in the main menu strip;
                    ' clicking it without a config file must disable Start.
                    DirectCast(main.MainMenuStrip.Items("ToolStripMenuItem1"), ToolStripMenuItem).DropDownItems("mnuConfigFileDialog").PerformClick()
                    Assert.False(start.Enabled)
                End Using
            End Using
        Finally
            cGlobal.ServerConfigurationFileName = wasFileName
        End Try
    End Sub

    ''' <summary>
    ''' A terminal-server run, so the watched folder is the configured workbook folder. The marker
    ''' Excel writes there is handled once, on the form's thread; the test blanks the status text
    ''' after each change, so a second handling would set it again.
    ''' </summary>
    <Fact>
    Public Sub MarkerFile_IsHandledOnce_OnTheFormThread()
        Dim wasCitrix As Boolean = cGlobal.IsRunningOnCitrixOrTS
        Dim wasWithoutSettings As Boolean = cGlobal.RunWithoutUseOfExistingUserSettings
        Try
            Using excel As New ExcelInstall()
                excel.WriteExcelExe(&H10B)
                cGlobal.IsRunningOnCitrixOrTS = True
                cGlobal.RunWithoutUseOfExistingUserSettings = True
                ' The workbook folder is the temporary folder, so the marker written below lands
                ' in the watched folder.
                Using main As New frmMain(New Citrix_TerminalServer_Config.cConfigData With {.Path_ExcelWorkbook = excel.Folder})
                    main.Show()
                    Dim status As ToolStripItem = DirectCast(main.Controls.Find("StatusStrip", True)(0), StatusStrip).Items("ToolStripStatusLabel")
                    Dim threads As New List(Of Integer)
                    ' Blanking the text raises TextChanged again, so empty text is skipped; any
                    ' other text records the thread that set it.
                    AddHandler status.TextChanged, Sub()
                                                       If status.Text = "" Then Return
                                                       ' SyncLock guards the list in case a handling runs
                                                       ' on a thread other than the test's.
                                                       SyncLock threads
                                                           threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
                                                       End SyncLock
                                                       status.Text = ""
                                                   End Sub
                    File.WriteAllText(excel.Folder & "qgoppeltatra.tmp", "")

                    ' Waits up to 10 seconds; after the first handling the deadline moves to one
                    ' second later (seen at 2 s, the loop ends near 3 s), which leaves time for a
                    ' second handling to show.
                    Dim waitUntil As Date = Date.Now.AddSeconds(10)
                    While Date.Now < waitUntil
                        ' DoEvents pumps the form's messages, so work posted to the form's thread
                        ' can run while the test thread waits.
                        Application.DoEvents()
                        Threading.Thread.Sleep(50)
                        If threads.Count > 0 AndAlso waitUntil > Date.Now.AddSeconds(1) Then waitUntil = Date.Now.AddSeconds(1)
                    End While
                    ' Exactly one handling, on the test thread that created the form.
                    Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, threads)
                    ' Handling the marker deletes it.
                    Assert.False(File.Exists(excel.Folder & "qgoppeltatra.tmp"))
                End Using
            End Using
        Finally
            cGlobal.IsRunningOnCitrixOrTS = wasCitrix
            cGlobal.RunWithoutUseOfExistingUserSettings = wasWithoutSettings
        End Try
    End Sub

End Class
