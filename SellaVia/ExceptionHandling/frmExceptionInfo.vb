Option Explicit On

Namespace ExceptionHandling

    ''' <summary>
    ''' Shows an exception's type, message and stack trace, with an optional restart check box,
    ''' report-error link and debug button.
    ''' </summary>
    Public Class frmExceptionInfo
        Inherits Form

        ''' <summary>
        ''' The address that the report-error link puts into the mail message it opens.
        ''' </summary>
        Private Const ReportAddress As String = "support@dalnono.example"

        Private lblHeader As New Label With {.Dock = DockStyle.Top, .Height = 30, .Text = "An error has occurred."}
        Private txtInfo As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False}
        ''' <summary>
        ''' RightToLeft flow puts the first control added, btnOK, at the right edge, with the others
        ''' to its left in the order they are added.
        ''' </summary>
        Private pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        Private btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Private WithEvents btnDebug As New Button With {.Text = "Debug"}
        Private chkRestart As New CheckBox With {.Text = "Restart application", .AutoSize = True}
        Private WithEvents lnkReportError As New LinkLabel With {.Text = "Report error", .AutoSize = True}

        Public Sub New(ByVal info As ExceptionInfo)
            Text = Application.ProductName
            Size = New Size(600, 400)
            StartPosition = FormStartPosition.CenterScreen
            ' {0} is the line break, used twice, so the type name, message and stack trace are
            ' separated by blank lines; a null stack trace formats as empty text.
            txtInfo.Text = String.Format("{1}{0}{0}{2}{0}{0}{3}", Environment.NewLine, info.TypeName, info.Message, info.StackTrace)
            pnlButtons.Controls.AddRange(New Control() {btnOK, btnDebug, chkRestart, lnkReportError})
            ' Docked controls are laid out from the last added back to the first, so pnlButtons
            ' and lblHeader take the bottom and top edges and txtInfo fills what is left.
            Controls.Add(txtInfo)
            Controls.Add(lblHeader)
            Controls.Add(pnlButtons)
            ' Enter clicks btnOK, whose DialogResult OK closes the dialog when it is shown
            ' modally.
            AcceptButton = btnOK
        End Sub

        ''' <summary>
        ''' True when the program did not handle the exception; the header says so.
        ''' </summary>
        Public Property UnhandledException As Boolean
        ''' <summary>
        ''' These three flags and UnhandledException are read in OnLoad, so they must be set before
        ''' the form is shown; ShowAppRestartCheckBox is read again on close.
        ''' </summary>
        Public Property ShowAppRestartCheckBox As Boolean
        Public Property ShowReportErrorLabel As Boolean
        Public Property ShowDebugButton As Boolean

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If UnhandledException Then lblHeader.Text = "An unhandled error has occurred in the application."
            chkRestart.Visible = ShowAppRestartCheckBox
            lnkReportError.Visible = ShowReportErrorLabel
            btnDebug.Visible = ShowDebugButton
            MyBase.OnLoad(e)
        End Sub

        Private Sub lnkReportError_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkReportError.LinkClicked
            ' Subject and body are percent-escaped, so line breaks and any "&" or "?" in the stack
            ' trace stay inside their query values.
            Process.Start(String.Format("mailto:{0}?subject={1}&body={2}", ReportAddress, Uri.EscapeDataString(Text), Uri.EscapeDataString(txtInfo.Text)))
        End Sub

        Private Sub btnDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDebug.Click
            ' With a debugger attached it breaks here; otherwise Launch asks for one to be
            ' attached.
            If Debugger.IsAttached Then Debugger.Break() Else Debugger.Launch()
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            ' A restart needs the box both shown and ticked, and runs only after the base has
            ' raised FormClosed.
            If ShowAppRestartCheckBox AndAlso chkRestart.Checked Then Application.Restart()
        End Sub

    End Class

End Namespace
