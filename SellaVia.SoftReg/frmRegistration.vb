Imports System.Globalization
Imports System.Resources

Namespace Global.SellaVia.SoftRegAuto

    ''' <summary>
    ''' Shows the request key and the state of the current key from the last check, and checks and
    ''' saves an answer key (UnLock when it is valid). Inside the splash it has a Start button, enabled
    ''' while the current key is valid; as a dialog a Close button.
    ''' </summary>
    Public Class frmRegistration
        Inherits Form

        Public Event UnLock As EventHandler
        Public Event Start As EventHandler

        Private Shared ReadOnly _Texts As New ResourceManager("SellaVia.SoftReg.Registration", GetType(frmRegistration).Assembly)

        Private ReadOnly _SoftReg As SellaVia.SoftReg.IHDSoftReg
        Private _Culture As CultureInfo = CultureInfo.CurrentUICulture
        Private _State As String
        Private _StateArgs As Object()
        Private _Message As String

        Private ReadOnly lblRequestKey As Label = Add(Of Label)("lblRequestKey", 12, 15, 140)
        Private ReadOnly txtRequestKey As TextBox = Add(Of TextBox)("txtRequestKey", 160, 12, 248)
        Private ReadOnly lblState As Label = Add(Of Label)("lblState", 12, 47, 396)
        Private ReadOnly lblAnswerKey As Label = Add(Of Label)("lblAnswerKey", 12, 83, 140)
        Private ReadOnly txtAnswerKey As TextBox = Add(Of TextBox)("txtAnswerKey", 160, 80, 160)
        Private ReadOnly btnCheck As Button = Add(Of Button)("btnCheck", 328, 79, 80)
        Private ReadOnly lblMessage As Label = Add(Of Label)("lblMessage", 12, 115, 396)
        Private ReadOnly btnStart As Button
        Private ReadOnly btnClose As Button

        ''' <param name="inSplash">True when docked into the splash (Start button), False as a dialog (Close button).</param>
        ''' <param name="option2">The callers pass False, True and False for option2 to option4 and show nothing of them; they have no effect.</param>
        ''' <param name="programName3rdParty">The program name of IHDSoftReg3rdParty, empty at the callers; it has no effect.</param>
        Public Sub New(ByVal softReg As SellaVia.SoftReg.IHDSoftReg, ByVal inSplash As Boolean, ByVal option2 As Boolean, ByVal option3 As Boolean, ByVal option4 As Boolean, ByVal programName3rdParty As String)
            _SoftReg = softReg
            FormBorderStyle = If(inSplash, FormBorderStyle.None, FormBorderStyle.FixedDialog)
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 185)
            txtRequestKey.ReadOnly = True
            txtRequestKey.Text = softReg.Requestkey
            AddHandler btnCheck.Click, AddressOf CheckButton_Click
            If inSplash Then
                btnStart = Add(Of Button)("btnStart", 328, 150, 80)
                AddHandler btnStart.Click, Sub() RaiseEvent Start(Me, EventArgs.Empty)
            Else
                btnClose = Add(Of Button)("btnClose", 328, 150, 80)
                btnClose.DialogResult = DialogResult.Cancel
                CancelButton = btnClose
            End If
            TakeState()
            RefreshText(_Culture)
        End Sub

        Private Function Add(Of T As {Control, New})(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As T
            Dim c As New T With {.Name = name, .Location = New Point(x, y), .Width = width}
            Controls.Add(c)
            Return c
        End Function

        ''' <summary>
        ''' Keeps the state of the last successful check; a failed check leaves it and Start as they were.
        ''' </summary>
        Private Sub TakeState()
            If _SoftReg.IsOk Then
                _State = If(_SoftReg.IsDemoVersion, "StateDemo", "StateRegistered")
            Else
                _State = If(_SoftReg.IsKeysOk, "StateExpired", "StateNotRegistered")
            End If
            _StateArgs = New Object() {_SoftReg.RemainingTerm, _SoftReg.ExpirationDate}
            If btnStart IsNot Nothing Then btnStart.Enabled = _SoftReg.IsOk
        End Sub

        Private Sub CheckButton_Click(sender As Object, e As EventArgs)
            Dim heldAnswerKey As String = _SoftReg.Answerkey
            If _SoftReg.Check(txtAnswerKey.Text) Then
                _SoftReg.Save()
                TakeState()
                _Message = "KeySaved"
                RefreshText(_Culture)
                RaiseEvent UnLock(Me, EventArgs.Empty)
            Else
                _Message = If(_SoftReg.IsKeysOk, "DateExpired", "KeysWrong")
                ' The shared instance holds the stored key's state again for later callers.
                _SoftReg.Check(heldAnswerKey)
                RefreshText(_Culture)
            End If
        End Sub

        Public Sub RefreshText(ByVal culture As CultureInfo)
            _Culture = culture
            Text = _Texts.GetString("Title", culture)
            lblRequestKey.Text = _Texts.GetString("RequestKey", culture)
            lblAnswerKey.Text = _Texts.GetString("AnswerKey", culture)
            btnCheck.Text = _Texts.GetString("Check", culture)
            If btnStart IsNot Nothing Then btnStart.Text = _Texts.GetString("Start", culture)
            If btnClose IsNot Nothing Then btnClose.Text = _Texts.GetString("Close", culture)
            lblState.Text = String.Format(culture, _Texts.GetString(_State, culture), _StateArgs)
            lblMessage.Text = If(_Message Is Nothing, String.Empty, _Texts.GetString(_Message, culture))
        End Sub

    End Class

End Namespace
