''' <summary>
''' Shows the Yes/No dialog twice, once clicking Yes with the check box ticked and once clicking No
''' with it untouched, and checks DialogResult and IsChecked each time.
''' </summary>
<Collection("ZendaRoFPA")>
Public Class frmCustomDialogTests

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub YesNo_ButtonsGiveYesOrNo_CheckBoxSetsIsChecked()
        Using dialog As New frmCustomDialog(True, "Question", "Caption")
            ' Show is needed so that PerformClick can click the buttons.
            dialog.Show()
            Find(Of CheckBox)(dialog, "chkBox").Checked = True
            Find(Of Button)(dialog, "btnYes").PerformClick()

            Assert.Equal(DialogResult.Yes, dialog.DialogResult)
            Assert.True(dialog.IsChecked)
        End Using
        Using dialog As New frmCustomDialog(True, "Question", "Caption")
            dialog.Show()
            Find(Of Button)(dialog, "btnNo").PerformClick()

            Assert.Equal(DialogResult.No, dialog.DialogResult)
            ' The box starts unticked, so a plain No leaves IsChecked False.
            Assert.False(dialog.IsChecked)
        End Using
    End Sub

End Class
