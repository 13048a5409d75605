''' <summary>
''' Registers a new temporary folder in the registry as an Excel 16.0 install, with the keys
''' DetectExcel and WinAPI read. Dispose puts back the values found before and deletes the keys
''' it created, so an Excel registered by the start script stays as it was.
''' </summary>
Public Class ExcelInstall
    Implements IDisposable

    Private Shared ReadOnly _KeyNames As String() = {"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe", "SOFTWARE\Microsoft\Office\16.0\Excel\InstallRoot"}
    Private ReadOnly _OldValues As New List(Of Object)
    Private ReadOnly _CreatedKeys As New List(Of String)

    ''' <summary>The folder, ending in a separator as the App Paths value does.</summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ZendaRoFPA.Tests-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        Directory.CreateDirectory(Folder)
        For Each name As String In _KeyNames
            Dim created As String = FirstMissingKey(name)
            If created IsNot Nothing Then _CreatedKeys.Add(created)
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(name)
                _OldValues.Add(key.GetValue("Path"))
                key.SetValue("Path", Folder)
            End Using
        Next
    End Sub

    ''' <summary>Writes excel.exe into the folder: the PE headers up to the optional header's magic.</summary>
    Public Sub WriteExcelExe(ByVal magic As Short)
        Dim pe(&H40 + 4 + 20 + 2 - 1) As Byte
        pe(0) = AscW("M"c) : pe(1) = AscW("Z"c)
        BitConverter.GetBytes(&H40).CopyTo(pe, &H3C)
        pe(&H40) = AscW("P"c) : pe(&H41) = AscW("E"c)
        BitConverter.GetBytes(magic).CopyTo(pe, &H40 + 4 + 20)
        File.WriteAllBytes(Folder & "excel.exe", pe)
    End Sub

    Private Shared Function FirstMissingKey(ByVal name As String) As String
        Dim path As String = String.Empty
        For Each part As String In name.Split("\"c)
            path = If(path = "", part, path & "\" & part)
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(path)
                If key Is Nothing Then Return path
            End Using
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For i As Integer = 0 To _KeyNames.Length - 1
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(_KeyNames(i), True)
                If _OldValues(i) Is Nothing Then key.DeleteValue("Path", False) Else key.SetValue("Path", _OldValues(i))
            End Using
        Next
        For Each name As String In _CreatedKeys
            Registry.LocalMachine.DeleteSubKeyTree(name, False)
        Next
        Directory.Delete(Folder, True)
    End Sub
End Class
