<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgressStart
    Inherits System.Windows.Forms.Form

    'Form повертається з виклику Dispose, щоб очистити список компонентів.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Обов’язково для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примітка: наступна процедура є обов’язковою для конструктора форм Windows Forms
    'Її можна змінити, використовуючи конструктор форм Windows Form.  
    'Не змінюйте її за допомогою редактора коду.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgressStart))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LoadingCircle1 = New UtilCSharp.LoadingCircle()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.Color = System.Drawing.Color.DarkGray
        Me.LoadingCircle1.InnerCircleRadius = 5
        resources.ApplyResources(Me.LoadingCircle1, "LoadingCircle1")
        Me.LoadingCircle1.Name = "LoadingCircle1"
        Me.LoadingCircle1.NumberSpoke = 12
        Me.LoadingCircle1.OuterCircleRadius = 11
        Me.LoadingCircle1.RotationSpeed = 150
        Me.LoadingCircle1.SpokeThickness = 2
        Me.LoadingCircle1.StylePreset = UtilCSharp.LoadingCircle.StylePresets.MacOSX
        '
        'frmProgressWindow
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.LoadingCircle1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProgressWindow"
        Me.Opacity = 0.85R
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents LoadingCircle1 As UtilCSharp.LoadingCircle
End Class
