''' <summary>
''' Starts the loading circle's animation when the form loads, and closes the form when its own
''' surface is clicked or double-clicked.
''' </summary>
Public Class frmProgressStart

    Private Sub frmProgressStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadingCircle1.Active = True

    End Sub

    ''' <summary>
    ''' Clicks on child controls, such as the loading circle, don't raise this form-level event.
    ''' </summary>
    Private Sub frmProgressStart_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        Me.Close()
    End Sub

    Private Sub frmProgressStart_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        Me.Close()
    End Sub
End Class
