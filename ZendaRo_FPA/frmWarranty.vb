''' <summary>
''' Shows a warranty text chosen by the current UI culture name, read from a Warranty folder beside
''' the running assembly. Seven exact culture names map to their own RTF file, and any other name
''' falls back to En.rtf, so "es-ES" loads Warranty\En.rtf. A missing file leaves rtfBox cleared
''' rather than failing, and the OK button just closes the form.
''' </summary>
Public Class frmWarranty
    Private Sub frmWarranty_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Path As String = New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName & "\Warranty\"

        Dim cultureDefault As String = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
        Select Case cultureDefault
            Case "de-DE"
                Path += "De.rtf"
            Case "en-GB"
                Path += "En.rtf"
            Case "pl-PL"
                Path += "Pl.rtf"
            Case "it-IT"
                Path += "It.rtf"
            Case "cs-CZ"
                Path += "Cz.rtf"
            Case "nl-NL"
                Path += "Nl.rtf"
            Case "fr-FR"
                Path += "Fr.rtf"
            Case Else
                Path += "En.rtf"
        End Select

        If System.IO.File.Exists(Path) Then
            Me.rtfBox.LoadFile(Path)
        Else
            Me.rtfBox.Clear()
        End If


    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
