''' <summary>
''' Calls the library members that no path of the program reaches. The argument is the URL of the
''' update info file, e.g. http://127.0.0.1/UpdateInfo.xml from the stand-in update server.
''' </summary>
Module Program

    <SellaVia.Common.PlugInName("Example plug-in")>
    Private Class ExamplePlugIn
    End Class

    Sub Main(ByVal args() As String)
        Dim box As New RichTextBox
        Dim rtf As New SellaVia.RTFText With {.RTFBox = box}
        rtf.fOutText("Plain, </BOLD/bold/>, \t[2]</ITA/italic/>")
        Console.WriteLine("RTFText.fOutText: " & box.Rtf)

        ' RecentFile_List reads its files from SellaVia.Setting, so a settings file in temp is loaded first.
        SellaVia.Setting.Load("LibraryExample", "Default", Path.Combine(Path.GetTempPath(), "LibraryExample", "Settings.xml"))
        Dim mnuFile As New ToolStripMenuItem("File")
        Dim recent As New SellaVia.RecentFile_List(mnuFile, 0, 4)
        recent.Add("C:\Data\Projects\2024\Customer\Reports\Quarterly\Summary_of_the_year.xlsx")
        recent.Add("C:\Temp\Book1.xlsx")
        For i As Byte = 1 To recent.MaxCount
            If recent(i).Available Then Console.WriteLine("RecentFile_List: " & recent(i).Text)
        Next

        Dim print As New SellaVia.Print_PHYSICAL
        print.SetDefaultMarginBounds(New PrintDocument)
        If print.InvalidPrinterException Then
            Console.WriteLine("Print_PHYSICAL: " & print.ExceptionMessage)
        Else
            Console.WriteLine("Print_PHYSICAL.MarginBounds: " & print.MarginBounds.ToString)
        End If

        Console.WriteLine("Common.GetCountryNameEnglish(""en-GB""): " & SellaVia.Telerik.WinForms.LanguageSelector.Common.GetCountryNameEnglish("en-GB"))

        Dim plugInName = CType(Attribute.GetCustomAttribute(GetType(ExamplePlugIn), GetType(SellaVia.Common.PlugInNameAttribute)), SellaVia.Common.PlugInNameAttribute)
        Console.WriteLine("PlugInNameAttribute: " & plugInName.Name)

        ' The download completes on this thread's Windows Forms context (the RichTextBox made one), so messages are pumped while waiting.
        Dim done As Boolean = False
        Dim manager As New SellaVia.Update.UpdateManager(args(0))
        AddHandler manager.SearchCompleted, Sub(result)
                                                Console.WriteLine("UpdateManager: {0} {1} {2}", result.Status, result.Version, result.UpdateLink)
                                                done = True
                                            End Sub
        manager.SearchUpdate(New SellaVia.Update.ProgramData With {.Name = "ZendaRoFPA", .MajorRelease = "1", .MinorRelease = "0", .Build = "0", .Revision = "0"})
        Do Until done
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

End Module
