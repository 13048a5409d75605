<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.RegistrationPanel = New System.Windows.Forms.Panel()
        Me.ImageComboSprache = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblRuntimeEnvironment = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.StartButton = New Telerik.WinControls.UI.RadButton()
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        CType(Me.ImageComboSprache, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RegistrationPanel
        '
        resources.ApplyResources(Me.RegistrationPanel, "RegistrationPanel")
        Me.RegistrationPanel.Name = "RegistrationPanel"
        '
        'ImageComboSprache
        '
        resources.ApplyResources(Me.ImageComboSprache, "ImageComboSprache")
        Me.ImageComboSprache.Name = "ImageComboSprache"
        '
        '
        '
        Me.ImageComboSprache.RootElement.StretchVertically = True
        Me.ImageComboSprache.ThemeName = "VisualStudio2012Light"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblVersion.Name = "lblVersion"
        '
        'lblRuntimeEnvironment
        '
        resources.ApplyResources(Me.lblRuntimeEnvironment, "lblRuntimeEnvironment")
        Me.lblRuntimeEnvironment.BackColor = System.Drawing.Color.Transparent
        Me.lblRuntimeEnvironment.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblRuntimeEnvironment.Name = "lblRuntimeEnvironment"
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = Global.ZendaRo_FPA.My.Resources.Resources.Dalnono_MELTETIX_Logo_96dpi_150x116
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        '
        'StartButton
        '
        Me.StartButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.StartButton, "StartButton")
        Me.StartButton.Name = "StartButton"
        Me.StartButton.ThemeName = "VisualStudio2012Light"
        '
        'frmSplash
        '
        Me.AcceptButton = Me.StartButton
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.StartButton
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.ImageComboSprache)
        Me.Controls.Add(Me.lblRuntimeEnvironment)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.RegistrationPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.RootElement.ApplyShapeToControl = True
        Me.ThemeName = "VisualStudio2012Light"
        CType(Me.ImageComboSprache, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RegistrationPanel As System.Windows.Forms.Panel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblRuntimeEnvironment As System.Windows.Forms.Label
    Friend WithEvents ImageComboSprache As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents StartButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
End Class
