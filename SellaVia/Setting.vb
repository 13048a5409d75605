Option Explicit On

Imports System.IO

''' <summary>
''' The user settings store of the program: a plain XML file holding, per profile, sections of
''' keys, each key with a value and optional sub-key values. Values are kept as text.
''' </summary>
Public Class Setting

    ''' <summary>
    ''' The file that Load read and that Save writes when it is given no file name.
    ''' </summary>
    Public Shared m_FileName As String = String.Empty

    Private Shared m_Profile As String = "Default"
    Private Shared m_Document As XDocument = NewDocument()

    Private Shared Function NewDocument() As XDocument
        Return New XDocument(New XElement("Settings"))
    End Function

    Public Shared Sub Load(ByVal programName As String)
        Load(programName, "Default", "")
    End Sub

    ''' <summary>
    ''' An empty programName means this program, an empty fileName the default file
    ''' %AppData%\Dalnono\programName\Settings.xml, an existing folder the file Settings.xml in
    ''' it. A missing file gives an empty store.
    ''' </summary>
    Public Shared Sub Load(ByVal programName As String, ByVal profile As String, ByVal fileName As String)
        If String.IsNullOrEmpty(programName) Then programName = Application.ProductName
        If String.IsNullOrEmpty(profile) Then profile = "Default"
        If String.IsNullOrEmpty(fileName) Then
            fileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Dalnono", programName, "Settings.xml")
        ElseIf Directory.Exists(fileName) Then
            fileName = Path.Combine(fileName, "Settings.xml")
        End If

        m_FileName = fileName
        m_Profile = profile
        If File.Exists(fileName) Then
            m_Document = XDocument.Load(fileName)
        Else
            m_Document = NewDocument()
        End If
    End Sub

    Private Shared Function Child(ByVal parent As XElement, ByVal tag As String, ByVal name As String, ByVal create As Boolean) As XElement
        If parent Is Nothing Then Return Nothing
        Dim found As XElement = parent.Elements(tag).FirstOrDefault(Function(x) CStr(x.Attribute("Name")) = name)
        If found Is Nothing AndAlso create Then
            found = New XElement(tag, New XAttribute("Name", name))
            parent.Add(found)
        End If
        Return found
    End Function

    Private Shared Function KeyElement(ByVal section As String, ByVal key As String, ByVal create As Boolean) As XElement
        Dim profile As XElement = Child(m_Document.Root, "Profile", m_Profile, create)
        Return Child(Child(profile, "Section", section, create), "Key", key, create)
    End Function

    Private Shared Function ValueOf(ByVal element As XElement, ByVal [default] As Object) As Object
        If element Is Nothing OrElse element.Attribute("Value") Is Nothing Then Return [default]
        Return element.Attribute("Value").Value
    End Function

    Public Shared Function GetValue(ByVal section As String, ByVal key As String, ByVal [default] As Object) As Object
        Return ValueOf(KeyElement(section, key, False), [default])
    End Function

    Public Shared Function GetValue(ByVal section As String, ByVal key As String, ByVal subKey As String, ByVal [default] As Object) As Object
        Return ValueOf(Child(KeyElement(section, key, False), "SubKey", subKey, False), [default])
    End Function

    Public Shared Sub SetValue(ByVal section As String, ByVal key As String, ByVal value As Object)
        KeyElement(section, key, True).SetAttributeValue("Value", If(value, String.Empty).ToString)
    End Sub

    Public Shared Sub SetValue(ByVal section As String, ByVal key As String, ByVal subKey As String, ByVal value As Object)
        Child(KeyElement(section, key, True), "SubKey", subKey, True).SetAttributeValue("Value", If(value, String.Empty).ToString)
    End Sub

    ''' <summary>
    ''' Removes the key with its value and its sub-keys.
    ''' </summary>
    Public Shared Sub Delete(ByVal section As String, ByVal key As String)
        Dim element As XElement = KeyElement(section, key, False)
        If element IsNot Nothing Then element.Remove()
    End Sub

    Public Shared Sub Save()
        Save(String.Empty)
    End Sub

    ''' <summary>
    ''' Writes the store to fileName, or to the loaded file when fileName is empty.
    ''' </summary>
    Public Shared Sub Save(ByVal fileName As String)
        If String.IsNullOrEmpty(fileName) Then fileName = m_FileName
        Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        m_Document.Save(fileName)
    End Sub

End Class
