Option Explicit On

Imports System.IO

''' <summary>
''' Shows the RTF log file of the program.
''' </summary>
Public Class frmLog
    Inherits Form

    Private rtbLog As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}
    Private btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "Log"
        Size = New Size(700, 500)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(rtbLog)
        Controls.Add(btnOK)
        AcceptButton = btnOK
    End Sub

    ''' <summary>
    ''' Loads the file into the dialog and shows it; a missing file is said instead.
    ''' </summary>
    Public Sub Display(ByVal fileName As String)
        If File.Exists(fileName) Then
            rtbLog.LoadFile(fileName, RichTextBoxStreamType.RichText)
        Else
            rtbLog.Text = String.Format("The log file {0} does not exist.", fileName)
        End If
        ShowDialog()
    End Sub

End Class
