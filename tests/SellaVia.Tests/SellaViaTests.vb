Imports System.Drawing.Printing
Imports SellaVia
Imports SellaVia.ExceptionHandling

' Setting is one shared store, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class SellaViaTests
    Implements IDisposable

    ''' <summary>
    ''' xunit makes a new instance for each test, so every test gets its own GUID-named folder, and
    ''' Dispose removes it again.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SellaVia.Tests." & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' The default settings file goes under the test's own folder, not the user's.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_Folder)
        ' Each test starts with Setting loaded from a file inside its own folder.
        Setting.Load("SellaVia.Tests", "Default", Path.Combine(m_Folder, "Settings.xml"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(m_Folder) Then Directory.Delete(m_Folder, True)
    End Sub

    <Fact>
    Public Sub Setting_ValuesSubKeysAndDefaultsSurviveSaveAndLoad()
        Setting.SetValue("Main", "Left", 120)
        ' The four-argument form stores "ANS-1" under the sub key "REQ-1" of AnswerKey.
        Setting.SetValue("ProductKey", "AnswerKey", "REQ-1", "ANS-1")
        Setting.SetValue("Main", "Gone", True)
        Setting.Delete("Main", "Gone")
        Setting.Save()

        ' Reloading from the same file makes the checks below read what Save wrote.
        Setting.Load("SellaVia.Tests", "Default", Path.Combine(m_Folder, "Settings.xml"))
        Assert.Equal(120, CInt(Setting.GetValue("Main", "Left", 0)))
        Assert.Equal("ANS-1", Setting.GetValue("ProductKey", "AnswerKey", "REQ-1", ""))
        ' An unknown sub key gives back the default, and the deleted "Gone" value likewise reads
        ' as False.
        Assert.Equal("none", Setting.GetValue("ProductKey", "AnswerKey", "REQ-2", "none"))
        Assert.Equal(False, Setting.GetValue("Main", "Gone", False))
    End Sub

    <Fact>
    Public Sub Setting_EmptyFileNameUsesTheDefaultFile()
        Setting.Load("SellaVia.Tests", "Default", "")
        Setting.Save()
        ' With no file name, the default path is XDG_CONFIG_HOME (here the test folder), then a
        ' fixed folder, the program name and Settings.xml.
        Dim expected As String = Path.Combine(m_Folder, "Dalnono", "SellaVia.Tests", "Settings.xml")
        Assert.Equal(expected, Setting.m_FileName)
        Assert.True(File.Exists(expected))
    End Sub

    <Fact>
    Public Sub RecentFileList_KeepsNewestFirstAndReadsBackAfterSave()
        Dim longPath As String = "C:\Users\Someone\Documents\Projects\Dalnono\Workbooks\Calculation.xlsx"
        ' The last argument names the stored list, so the second list built alike below reads back
        ' what Save wrote; slots 1 to 4 are checked.
        Dim list As New RecentFile_List(New ToolStripMenuItem("File"), 0, 4, "Recent_Test")
        list.Add("/tmp/a.txt")
        list.Add("/tmp/b.txt")
        list.Add(longPath)
        ' "/TMP/A.TXT" matches "/tmp/a.txt" when case is ignored, so that entry moves to the top
        ' with the new spelling and no fourth entry is added, which leaves slot 4 unavailable.
        list.Add("/TMP/A.TXT")
        Assert.Equal("&1 /TMP/A.TXT", list(1).Text)
        ' The long path keeps its root and its last three folders plus the file name, with "..."
        ' in place of the folders in between.
        Assert.Equal("&2 C:\...\Projects\Dalnono\Workbooks\Calculation.xlsx", list(2).Text)
        Assert.Equal("&3 /tmp/b.txt", list(3).Text)
        Assert.False(list(4).Available)

        list.Save()
        Dim again As New RecentFile_List(New ToolStripMenuItem("File"), 0, 4, "Recent_Test")
        Assert.Equal({"&1 /TMP/A.TXT", "&2 C:\...\Projects\Dalnono\Workbooks\Calculation.xlsx", "&3 /tmp/b.txt"},
                     {again(1).Text, again(2).Text, again(3).Text})
        Assert.False(again(4).Available)
    End Sub

    <Fact>
    Public Sub RTFText_fOutText_WritesTabsAndStyles()
        Dim box As New RichTextBox
        Dim rtf As New RTFText With {.RTFBox = box}
        ' "\t[3]" becomes three tabs, and each "</NAME/X/>" tag writes its letter X in a style:
        ' "a" and "b" sit at 0 and 4, and B, U, I, S, P sit at 5 to 9.
        rtf.fOutText("a\t[3]b</BOLD/B/></unl/U/></ITA/I/></STO/S/></XYZ/P/>", False)
        Assert.Equal("a" & New String(ControlChars.Tab, 3) & "bBUISP", box.Text)
        ' Mono's RichTextBox drops a font set at the caret before the text is inserted, so the
        ' styles can only be seen under the .NET Framework.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return
        Dim styles As FontStyle() = {FontStyle.Bold, FontStyle.Underline, FontStyle.Italic, FontStyle.Strikeout, FontStyle.Regular}
        For i As Integer = 0 To styles.Length - 1
            ' The unknown XYZ tag gives P in the regular style.
            box.Select(5 + i, 1)
            Assert.Equal(styles(i), box.SelectionFont.Style)
        Next
    End Sub

    <Fact>
    Public Sub PrintPhysical_SetDefaultMarginBoundsWithoutPrinterReportsTheError()
        ' The test relies on no usable printer being present; the error then shows in the flag and
        ' the message instead of being thrown.
        Dim print As New Print_PHYSICAL
        print.SetDefaultMarginBounds(New PrintDocument)
        Assert.True(print.InvalidPrinterException)
        Assert.NotEmpty(print.ExceptionMessage)
    End Sub

    <Fact>
    Public Sub FrmExceptionInfo_ShowsTheMessage()
        Using frm As New frmExceptionInfo(New ExceptionInfo(New InvalidOperationException("Workbook not found")))
            Assert.Contains(AllTexts(frm), Function(t) t.Contains("Workbook not found"))
        End Using
    End Sub

    Private Shared Function AllTexts(ByVal parent As Control) As IEnumerable(Of String)
        ' Depth first, each child's descendants come before the child's own text; the parent's own
        ' text is left out.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) AllTexts(c).Concat({c.Text}))
    End Function

End Class
