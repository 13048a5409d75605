' About dialog that shows the product name and version and lets the user open the web link, start
' a mail to the shown address, list the linked assemblies or view the log file. Escape or the OK
' button closes it.
Imports System
Imports System.Windows.Forms
Public Class frmAbout
    Private Key_ShiftAlt_Press As Boolean = False

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Version.Text = String.Format("{0} {1}", Application.ProductName, cGlobal.Version)
    End Sub
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Me.Close()
    End Sub
    Private Sub LinkLabel_Web_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Web.LinkClicked
        ' The label's text is passed straight to the shell, which opens it with the default
        ' handler for that kind of link.
        System.Diagnostics.Process.Start(CType(sender, LinkLabel).Text)
    End Sub
    Private Sub LinkLabel_Mail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Mail.LinkClicked
        Try
            System.Diagnostics.Process.Start("mailto:" & CType(sender, LinkLabel).Text)
        Catch ex As System.ComponentModel.Win32Exception
            cGlobal.Msg_NoEmailClient()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    Private Sub BtnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInfo.Click
        ' Using disposes the modal dialog once ShowDialog returns, because closing a modal form
        ' does not dispose it.
        Using frm As New SellaVia.frmLinkedAssemblies
            frm.ShowDialog()
        End Using
    End Sub
    Private Sub frmAbout_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub frmAbout_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Key_ShiftAlt_Press = False
    End Sub
    Private Sub BtnLog_Click(sender As Object, e As EventArgs) Handles BtnLog.Click
        Using frm As New SellaVia.frmLog
            ' The log is always read from Log\Log.rtf below the application's startup folder.
            frm.Display(String.Format("{0}\Log\Log.rtf", Application.StartupPath))
        End Using
    End Sub

End Class
