''' <summary>
''' Shows a message or a two-button question with one of three icons from the resources, set up
''' entirely by the constructor that is called. Each constructor builds the icon list, stores the
''' message and caption, picks the icon by index and shows either OK or the Yes/No pair. The Load
''' handler later copies the stored message and caption onto the form. Yes and No report through
''' DialogResult, and the checkbox state stays readable through IsChecked after the form closes.
''' </summary>
Public Class frmCustomDialog

    ''' <summary>
    ''' Follows chkBox through its CheckedChanged handler and stays False if the box is never
    ''' toggled or is hidden.
    ''' </summary>
    Private _IsChecked As Boolean = False

    Private _Message As String = String.Empty
    Private _Caption As String = String.Empty
    Private _FontStyle As FontStyle = FontStyle.Regular
    Private _ImageList As ImageList = New ImageList

    ' ********************************************************************************
    ' #### Funktion lädt Image List mit Piktogrammen aus der Ressourcendatei
    ' --------------------------------------------------------------------------------
    Private Function BuildImageListFromResources() As ImageList

        ' The order of the Add calls fixes the indexes every constructor relies on: 0 is
        ' Anotation32, 1 is Attention32 and 2 is Information32. Any icon index outside 0 to 2
        ' throws when the image is looked up.
        BuildImageListFromResources = New Windows.Forms.ImageList()
        With BuildImageListFromResources.Images

            .Add(My.Resources.Anotation32)
            .Add(My.Resources.Attention32)
            .Add(My.Resources.Information32)

        End With

    End Function

#Region "Konstruktoren"

    ' ********************************************************************************
    ' #### Konstruktor für das Anzeigen von Text OK 
    ' --------------------------------------------------------------------------------
    Public Sub New(Message As String, Caption As String, IconIndex As Integer, BigSize As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ImageList = BuildImageListFromResources()

        _Caption = Caption
        _Message = Message

        picIcon.Image = _ImageList.Images(IconIndex)
        btnOK.Visible = True
        btnYes.Visible = False
        btnNo.Visible = False

        ' BigSize makes the form 500 by 280. Otherwise only the height is set, to 220, and the
        ' designer width is kept.
        If BigSize Then
            Me.Height = 280
            Me.Width = 500
        Else
            Me.Height = 220
        End If

    End Sub

    ' ********************************************************************************
    ' #### Konstruktor für das Anzeigen von Text OK 
    ' --------------------------------------------------------------------------------
    Public Sub New(Message As String, Optional Caption As String = "SPA", Optional IconIndex As Integer = 2, Optional loc_FontStyle As FontStyle = FontStyle.Regular)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ImageList = BuildImageListFromResources()

        _Caption = Caption
        _Message = Message

        ' The style is applied to lblInfo only, while the Load handler writes the message text to
        ' lblInfotext.
        lblInfo.Font = New Drawing.Font("Microsoft Sans Serif", 10, loc_FontStyle)

        picIcon.Image = _ImageList.Images(IconIndex)
        btnOK.Visible = True
        btnYes.Visible = False
        btnNo.Visible = False

    End Sub

    ' ********************************************************************************
    ' #### Konstruktor für das Anzeigen von Fragen Ja/Nein
    ' --------------------------------------------------------------------------------
    Public Sub New(Message As String, Caption As String, Button_Left As String, Button_Right As String, ImageIndex As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ImageList = BuildImageListFromResources()

        Me.Width = 400
        Me.Height = 240

        _Caption = Caption
        _Message = Message

        chkBox.Visible = False
        picIcon.Image = _ImageList.Images(ImageIndex)
        btnOK.Visible = False
        btnYes.Visible = True
        btnNo.Visible = True

        btnYes.Text = Button_Left
        btnNo.Text = Button_Right

        ' The buttons are laid out left to right with 50-pixel gaps, and the form width then
        ' replaces the 400 set above. For example, a Yes width of 75 puts No at 175, and a No
        ' width of 90 gives Right 265 and a form width of 315.
        btnYes.AutoSize = True
        btnYes.Left = 50
        btnNo.AutoSize = True
        btnNo.Left = btnYes.Left + btnYes.Width + 50

        Me.Width = btnNo.Right + 50

    End Sub

    ' ********************************************************************************
    ' #### Konstruktor für das Anzeigen von Fragen Ja/Nein
    ' --------------------------------------------------------------------------------
    Public Sub New(Answer_Y_N As Boolean, Message As String, Caption As String, Optional IconIndex As Integer = 2, Optional BigSize As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ImageList = BuildImageListFromResources()

        _Caption = Caption
        _Message = Message

        picIcon.Image = _ImageList.Images(IconIndex)
        btnOK.Visible = False
        btnYes.Visible = True
        btnNo.Visible = True

        If BigSize Then
            Me.Height = 280
        Else
            Me.Height = 220
        End If

    End Sub

#End Region

    Private Sub frmCustomDialog_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Message and caption are applied here rather than in the constructors, and the title bar
        ' text gets one leading space.
        Me.lblInfotext.Text = _Message
        Me.Text = String.Format(" {0}", _Caption)

    End Sub

    Public ReadOnly Property IsChecked As Boolean
        Get
            Return _IsChecked
        End Get
    End Property

    Private Sub chkBox_CheckedChanged(sender As Object, e As EventArgs) Handles chkBox.CheckedChanged

        _IsChecked = chkBox.Checked

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' OK sets no DialogResult, so a dialog shown with ShowDialog and closed this way reports
        ' Cancel.
        Me.Close()

    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click

        DialogResult = DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click

        DialogResult = DialogResult.No
        Me.Close()

    End Sub
End Class
