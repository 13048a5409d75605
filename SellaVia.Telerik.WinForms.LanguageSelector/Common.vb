' Turns a culture code into an image looked up by that code in the project resources, and into the
' country part of the culture's English name.
Imports System.Globalization
Imports System.Resources
Imports SellaVia.Telerik.WinForms.LanguageSelector.My.Resources

Public Class Common

    ''' <summary>
    ''' Functia care returneaza poza corespunzatoare codului de tara
    ''' </summary>
    Public Shared Function GetImage(_Country As String) As Image
        If Not String.IsNullOrEmpty(_Country.ToUpper) Then
            ' The resource lookup uses the code as given, and yields Nothing when no resource of
            ' that name exists.
            Return My.Resources.ResourceManager.GetObject(_Country)
        Else
            Return My.Resources.ResourceManager.GetObject("_unknown")
        End If
    End Function

    ''' <summary>
    ''' Functia care returneaza numele de tara
    ''' </summary>
    Public Shared Function GetCountryNameEnglish(_Country As String) As String
        If Not String.IsNullOrEmpty(_Country.ToUpper) Then
            Dim englishName As String = New CultureInfo(_Country).EnglishName
            ' Keeps the text after the last "(", so "English (United States)" gives "United
            ' States". A name without parentheses is returned whole, because LastIndexOf returns
            ' -1 and the substring then starts at 0.
            Return englishName.Substring(englishName.LastIndexOf("(") + 1).Replace(")", "").Trim
        Else
            Return String.Empty
        End If
    End Function

End Class
