Option Explicit On

Public Class HelpFunction

    ''' <summary>
    ''' Shows a form inside a control: the form becomes a borderless child window that fills it.
    ''' </summary>
    Public Shared Sub DockWinInControl(ByVal form As Form, ByVal control As Control)
        form.TopLevel = False
        form.FormBorderStyle = FormBorderStyle.None
        form.Dock = DockStyle.Fill
        control.Controls.Add(form)
    End Sub

End Class
