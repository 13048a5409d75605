''' <summary>
''' Shows a resource hint text with a line break inserted at its {0} placeholder, and closes on any
''' mouse click, key press or click on the label.
''' </summary>
Public Class frmExcelHint
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Me.Label1.Text = String.Format(My.Resources.ForExecutionInMicrosoftExcelX0PleasePressT, Environment.NewLine)

    End Sub
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Me.Close()
    End Sub
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.Close()
    End Sub
End Class
