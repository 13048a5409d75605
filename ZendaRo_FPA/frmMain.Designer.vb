<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuApplicationClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRegistration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdateAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAskMeAutoCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWarranty = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfigFileDialog = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnStartExcel = New System.Windows.Forms.Button()
        Me.btnBeenden = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_Update = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar_Update = New System.Windows.Forms.ToolStripProgressBar()
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        Me.RadPanelBackgroundImage = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanelButtons = New Telerik.WinControls.UI.RadPanel()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.RadPanelBackgroundImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanelButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanelButtons.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuFile, Me.ToolStripMenuItem1})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'ToolStripMenuFile
        '
        Me.ToolStripMenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApplicationClose})
        Me.ToolStripMenuFile.Name = "ToolStripMenuFile"
        resources.ApplyResources(Me.ToolStripMenuFile, "ToolStripMenuFile")
        '
        'mnuApplicationClose
        '
        Me.mnuApplicationClose.Name = "mnuApplicationClose"
        resources.ApplyResources(Me.mnuApplicationClose, "mnuApplicationClose")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContactToolStripMenuItem, Me.ToolStripSeparator3, Me.mnuRegistration, Me.mnuUpdate, Me.mnuUpdateAuto, Me.mnuAskMeAutoCheck, Me.ToolStripSeparator1, Me.mnuWarranty, Me.ToolStripSeparator2, Me.mnuAbout, Me.mnuChangeLanguage, Me.mnuConfigFileDialog})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ContactToolStripMenuItem
        '
        Me.ContactToolStripMenuItem.Name = "ContactToolStripMenuItem"
        resources.ApplyResources(Me.ContactToolStripMenuItem, "ContactToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnuRegistration
        '
        Me.mnuRegistration.Name = "mnuRegistration"
        resources.ApplyResources(Me.mnuRegistration, "mnuRegistration")
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        resources.ApplyResources(Me.mnuUpdate, "mnuUpdate")
        '
        'mnuUpdateAuto
        '
        Me.mnuUpdateAuto.CheckOnClick = True
        Me.mnuUpdateAuto.Name = "mnuUpdateAuto"
        resources.ApplyResources(Me.mnuUpdateAuto, "mnuUpdateAuto")
        '
        'mnuAskMeAutoCheck
        '
        Me.mnuAskMeAutoCheck.CheckOnClick = True
        Me.mnuAskMeAutoCheck.Name = "mnuAskMeAutoCheck"
        resources.ApplyResources(Me.mnuAskMeAutoCheck, "mnuAskMeAutoCheck")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuWarranty
        '
        Me.mnuWarranty.Name = "mnuWarranty"
        resources.ApplyResources(Me.mnuWarranty, "mnuWarranty")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        resources.ApplyResources(Me.mnuAbout, "mnuAbout")
        '
        'mnuChangeLanguage
        '
        Me.mnuChangeLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDE, Me.mnuEN, Me.mnuNO, Me.mnuIT})
        Me.mnuChangeLanguage.Name = "mnuChangeLanguage"
        resources.ApplyResources(Me.mnuChangeLanguage, "mnuChangeLanguage")
        '
        'mnuDE
        '
        Me.mnuDE.Name = "mnuDE"
        resources.ApplyResources(Me.mnuDE, "mnuDE")
        '
        'mnuEN
        '
        Me.mnuEN.Name = "mnuEN"
        resources.ApplyResources(Me.mnuEN, "mnuEN")
        '
        'mnuNO
        '
        Me.mnuNO.Name = "mnuNO"
        resources.ApplyResources(Me.mnuNO, "mnuNO")
        '
        'mnuIT
        '
        Me.mnuIT.Name = "mnuIT"
        resources.ApplyResources(Me.mnuIT, "mnuIT")
        '
        'mnuConfigFileDialog
        '
        resources.ApplyResources(Me.mnuConfigFileDialog, "mnuConfigFileDialog")
        Me.mnuConfigFileDialog.Name = "mnuConfigFileDialog"
        '
        'btnStartExcel
        '
        resources.ApplyResources(Me.btnStartExcel, "btnStartExcel")
        Me.btnStartExcel.Name = "btnStartExcel"
        Me.btnStartExcel.UseVisualStyleBackColor = True
        '
        'btnBeenden
        '
        resources.ApplyResources(Me.btnBeenden, "btnBeenden")
        Me.btnBeenden.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBeenden.Name = "btnBeenden"
        Me.btnBeenden.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToolStripStatusLabel_Update, Me.ToolStripProgressBar_Update})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        resources.ApplyResources(Me.ToolStripStatusLabel, "ToolStripStatusLabel")
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        '
        'ToolStripStatusLabel_Update
        '
        Me.ToolStripStatusLabel_Update.AutoToolTip = True
        Me.ToolStripStatusLabel_Update.Name = "ToolStripStatusLabel_Update"
        resources.ApplyResources(Me.ToolStripStatusLabel_Update, "ToolStripStatusLabel_Update")
        '
        'ToolStripProgressBar_Update
        '
        Me.ToolStripProgressBar_Update.Name = "ToolStripProgressBar_Update"
        resources.ApplyResources(Me.ToolStripProgressBar_Update, "ToolStripProgressBar_Update")
        Me.ToolStripProgressBar_Update.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'RadPanelBackgroundImage
        '
        resources.ApplyResources(Me.RadPanelBackgroundImage, "RadPanelBackgroundImage")
        Me.RadPanelBackgroundImage.Name = "RadPanelBackgroundImage"
        '
        'RadPanelButtons
        '
        resources.ApplyResources(Me.RadPanelButtons, "RadPanelButtons")
        Me.RadPanelButtons.BackColor = System.Drawing.SystemColors.Control
        Me.RadPanelButtons.Controls.Add(Me.btnStartExcel)
        Me.RadPanelButtons.Controls.Add(Me.btnBeenden)
        Me.RadPanelButtons.Name = "RadPanelButtons"
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnStartExcel
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnBeenden
        Me.Controls.Add(Me.RadPanelButtons)
        Me.Controls.Add(Me.RadPanelBackgroundImage)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.RootElement.ApplyShapeToControl = True
        Me.ThemeName = "VisualStudio2012Light"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.RadPanelBackgroundImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanelButtons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanelButtons.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApplicationClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStartExcel As System.Windows.Forms.Button
    Friend WithEvents btnBeenden As System.Windows.Forms.Button
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWarranty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChangeLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigFileDialog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel_Update As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar_Update As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuUpdateAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAskMeAutoCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
    Friend WithEvents RadPanelBackgroundImage As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanelButtons As Telerik.WinControls.UI.RadPanel
End Class
