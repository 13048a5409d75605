<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContact
    Inherits Telerik.WinControls.UI.RadForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContact))
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblAdresss_1 = New System.Windows.Forms.Label()
        Me.lblAdresss_2 = New System.Windows.Forms.Label()
        Me.lblHeaderTechnic = New System.Windows.Forms.Label()
        Me.lblNameTechnic = New System.Windows.Forms.Label()
        Me.lblTelTechnic = New System.Windows.Forms.Label()
        Me.lblFaxTechnic = New System.Windows.Forms.Label()
        Me.linkLabel_EMail_Technic = New System.Windows.Forms.LinkLabel()
        Me.lblSales = New System.Windows.Forms.Label()
        Me.lblNameResponsSales = New System.Windows.Forms.Label()
        Me.lblTelSales = New System.Windows.Forms.Label()
        Me.lblFaxSales = New System.Windows.Forms.Label()
        Me.lblAux_1 = New System.Windows.Forms.Label()
        Me.lblAux2 = New System.Windows.Forms.Label()
        Me.LinkLabelEMailSales = New System.Windows.Forms.LinkLabel()
        Me.lblEMailDesc0 = New System.Windows.Forms.Label()
        Me.lblEMailDesc1 = New System.Windows.Forms.Label()
        Me.PanelBackground = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RadButtonClose = New Telerik.WinControls.UI.RadButton()
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        Me.PanelBackground.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButtonClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        resources.ApplyResources(Me.lblCompany, "lblCompany")
        Me.lblCompany.Name = "lblCompany"
        '
        'lblAdresss_1
        '
        resources.ApplyResources(Me.lblAdresss_1, "lblAdresss_1")
        Me.lblAdresss_1.Name = "lblAdresss_1"
        '
        'lblAdresss_2
        '
        resources.ApplyResources(Me.lblAdresss_2, "lblAdresss_2")
        Me.lblAdresss_2.Name = "lblAdresss_2"
        '
        'lblHeaderTechnic
        '
        resources.ApplyResources(Me.lblHeaderTechnic, "lblHeaderTechnic")
        Me.lblHeaderTechnic.Name = "lblHeaderTechnic"
        '
        'lblNameTechnic
        '
        resources.ApplyResources(Me.lblNameTechnic, "lblNameTechnic")
        Me.lblNameTechnic.Name = "lblNameTechnic"
        '
        'lblTelTechnic
        '
        resources.ApplyResources(Me.lblTelTechnic, "lblTelTechnic")
        Me.lblTelTechnic.Name = "lblTelTechnic"
        '
        'lblFaxTechnic
        '
        resources.ApplyResources(Me.lblFaxTechnic, "lblFaxTechnic")
        Me.lblFaxTechnic.Name = "lblFaxTechnic"
        '
        'linkLabel_EMail_Technic
        '
        resources.ApplyResources(Me.linkLabel_EMail_Technic, "linkLabel_EMail_Technic")
        Me.linkLabel_EMail_Technic.Name = "linkLabel_EMail_Technic"
        Me.linkLabel_EMail_Technic.TabStop = True
        '
        'lblSales
        '
        resources.ApplyResources(Me.lblSales, "lblSales")
        Me.lblSales.Name = "lblSales"
        '
        'lblNameResponsSales
        '
        resources.ApplyResources(Me.lblNameResponsSales, "lblNameResponsSales")
        Me.lblNameResponsSales.Name = "lblNameResponsSales"
        '
        'lblTelSales
        '
        resources.ApplyResources(Me.lblTelSales, "lblTelSales")
        Me.lblTelSales.Name = "lblTelSales"
        '
        'lblFaxSales
        '
        resources.ApplyResources(Me.lblFaxSales, "lblFaxSales")
        Me.lblFaxSales.Name = "lblFaxSales"
        '
        'lblAux_1
        '
        resources.ApplyResources(Me.lblAux_1, "lblAux_1")
        Me.lblAux_1.Name = "lblAux_1"
        '
        'lblAux2
        '
        resources.ApplyResources(Me.lblAux2, "lblAux2")
        Me.lblAux2.Name = "lblAux2"
        '
        'LinkLabelEMailSales
        '
        resources.ApplyResources(Me.LinkLabelEMailSales, "LinkLabelEMailSales")
        Me.LinkLabelEMailSales.Name = "LinkLabelEMailSales"
        Me.LinkLabelEMailSales.TabStop = True
        '
        'lblEMailDesc0
        '
        resources.ApplyResources(Me.lblEMailDesc0, "lblEMailDesc0")
        Me.lblEMailDesc0.Name = "lblEMailDesc0"
        '
        'lblEMailDesc1
        '
        resources.ApplyResources(Me.lblEMailDesc1, "lblEMailDesc1")
        Me.lblEMailDesc1.Name = "lblEMailDesc1"
        '
        'PanelBackground
        '
        resources.ApplyResources(Me.PanelBackground, "PanelBackground")
        Me.PanelBackground.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBackground.Controls.Add(Me.lblCompany)
        Me.PanelBackground.Controls.Add(Me.lblAdresss_1)
        Me.PanelBackground.Controls.Add(Me.lblAdresss_2)
        Me.PanelBackground.Controls.Add(Me.lblHeaderTechnic)
        Me.PanelBackground.Controls.Add(Me.lblNameTechnic)
        Me.PanelBackground.Controls.Add(Me.lblTelTechnic)
        Me.PanelBackground.Controls.Add(Me.lblFaxTechnic)
        Me.PanelBackground.Controls.Add(Me.linkLabel_EMail_Technic)
        Me.PanelBackground.Controls.Add(Me.lblSales)
        Me.PanelBackground.Controls.Add(Me.lblNameResponsSales)
        Me.PanelBackground.Controls.Add(Me.lblTelSales)
        Me.PanelBackground.Controls.Add(Me.lblFaxSales)
        Me.PanelBackground.Controls.Add(Me.lblAux_1)
        Me.PanelBackground.Controls.Add(Me.lblAux2)
        Me.PanelBackground.Controls.Add(Me.LinkLabelEMailSales)
        Me.PanelBackground.Controls.Add(Me.lblEMailDesc0)
        Me.PanelBackground.Controls.Add(Me.lblEMailDesc1)
        Me.PanelBackground.Name = "PanelBackground"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackgroundImage = My.Resources.Dalnono_MELTETIX_Logo_96dpi_150x116
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'RadButtonClose
        '
        resources.ApplyResources(Me.RadButtonClose, "RadButtonClose")
        Me.RadButtonClose.Name = "RadButtonClose"
        '
        'frmContact
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.RadButtonClose)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PanelBackground)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmContact"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ThemeName = "VisualStudio2012Light"
        Me.PanelBackground.ResumeLayout(False)
        Me.PanelBackground.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButtonClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblCompany As Label
    Friend WithEvents lblAdresss_1 As Label
    Friend WithEvents lblAdresss_2 As Label
    Friend WithEvents lblHeaderTechnic As Label
    Friend WithEvents lblNameTechnic As Label
    Friend WithEvents lblTelTechnic As Label
    Friend WithEvents lblFaxTechnic As Label
    Friend WithEvents linkLabel_EMail_Technic As LinkLabel
    Friend WithEvents lblSales As Label
    Friend WithEvents lblNameResponsSales As Label
    Friend WithEvents lblTelSales As Label
    Friend WithEvents lblFaxSales As Label
    Friend WithEvents lblAux_1 As Label
    Friend WithEvents lblAux2 As Label
    Friend WithEvents LinkLabelEMailSales As LinkLabel
    Friend WithEvents lblEMailDesc0 As Label
    Friend WithEvents lblEMailDesc1 As Label
    Friend WithEvents PanelBackground As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents RadButtonClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
End Class
