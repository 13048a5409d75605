''' <summary>
''' Opens the form's contact channels through the operating system shell. Each e-mail link label
''' builds a mailto URI from its own text plus a subject from resources, and the picture box opens
''' the resource web address. A Win32Exception from a mail launch goes to the shared no-mail-client
''' notice, and any other error is shown in a message box.
''' </summary>
Public Class frmContact
    Private WebAdress As String = My.Resources.frmContactWeblink

    Private Sub linkLabel_EMail_Technic_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkLabel_EMail_Technic.LinkClicked
        ' The subject starts with "?" and the body with "&", so the subject must come first: label
        ' text "a@b" gives "mailto:a@b?subject= X&body= ".
        Dim mailSubj As String = String.Format("?subject= {0}", My.Resources.frmContactEmailSubjectTechnic)
        Dim mailbody As String = String.Format("&body= ")

        Try
            Using MailProc As New Process()
                With MailProc
                    .StartInfo.FileName = String.Format("mailto:{0}{1}{2}", linkLabel_EMail_Technic.Text, mailSubj, mailbody) ' address is any address string, starting with "mailto:"
                    ' Shell execution lets the system hand the mailto URI to its registered mail
                    ' handler; when no handler exists, Start raises the Win32Exception caught
                    ' below.
                    .StartInfo.UseShellExecute = True
                    .StartInfo.RedirectStandardOutput = False
                    .Start()
                End With
            End Using
        Catch ex As System.ComponentModel.Win32Exception
            ' no mail client installed
            Call cGlobal.Msg_NoEmailClient()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, cGlobal.ProductName(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LinkLabelEMailSales_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabelEMailSales.LinkClicked
        ' Works like the technical link, differing only in the label read and the subject resource
        ' used.
        Dim mailSubj As String = String.Format("?subject= {0}", My.Resources.frmContactEmailSubjectSales)
        Dim mailbody As String = String.Format("&body= ")

        Try
            Using MailProc As New Process()
                With MailProc
                    .StartInfo.FileName = String.Format("mailto:{0}{1}{2}", LinkLabelEMailSales.Text, mailSubj, mailbody) ' address is any address string, starting with "mailto:"
                    .StartInfo.UseShellExecute = True
                    .StartInfo.RedirectStandardOutput = False
                    .Start()
                End With
            End Using

        Catch ex As System.ComponentModel.Win32Exception
            ' no mail client installed
            Call cGlobal.Msg_NoEmailClient()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, cGlobal.ProductName(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Try
            Call VisitLink_Dalnono_website()
        Catch Ex As Exception
            MessageBox.Show(My.Resources.UnableToOpenWeblink)
        End Try
    End Sub
    Private Sub VisitLink_Dalnono_website()
        Try
            ' Any launch failure is caught here, so the caller's own catch shows the same message
            ' only for errors outside this try.
            Process.Start("http://" + WebAdress)
        Catch Ex As Exception
            ' The code that runs if a problem occurs should be 
            ' placed in this block. 
            MessageBox.Show(My.Resources.UnableToOpenWeblink)
        End Try
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 
    End Sub

    Private Sub RadButtonClose_Click(sender As Object, e As EventArgs) Handles RadButtonClose.Click
        ' Closing is the form's only teardown; no state is saved.
        Me.Close()
    End Sub
End Class
