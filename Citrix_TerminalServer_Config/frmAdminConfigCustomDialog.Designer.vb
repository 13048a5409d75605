<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdminConfigCustomDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdminConfigCustomDialog))
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblExcelWorkBookPath = New System.Windows.Forms.Label()
        Me.lblReserve = New System.Windows.Forms.Label()
        Me.lblUserSettingsPath = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnConfigFilePath = New System.Windows.Forms.Button()
        Me.btnUserSettingsPath = New System.Windows.Forms.Button()
        Me.txt_PathExcelWorkbook = New System.Windows.Forms.TextBox()
        Me.txt_Reserve = New System.Windows.Forms.TextBox()
        Me.txt_ConfigFileUserSettings = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblHint1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.txt_SoftwareRequestCode = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_SoftwareAuthorisationCode = New System.Windows.Forms.TextBox()
        Me.lbl_ConfigDialog_GeneralKey = New System.Windows.Forms.Label()
        Me.lblRegKey8 = New System.Windows.Forms.Label()
        Me.EMailLabel = New System.Windows.Forms.LinkLabel()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Name = "lblInfo"
        '
        'picIcon
        '
        resources.ApplyResources(Me.picIcon, "picIcon")
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnAccept)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnAccept
        '
        resources.ApplyResources(Me.btnAccept, "btnAccept")
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Anotation32.png")
        Me.ImageList.Images.SetKeyName(1, "Attention.png")
        Me.ImageList.Images.SetKeyName(2, "Information32.png")
        '
        'lblExcelWorkBookPath
        '
        resources.ApplyResources(Me.lblExcelWorkBookPath, "lblExcelWorkBookPath")
        Me.lblExcelWorkBookPath.Name = "lblExcelWorkBookPath"
        '
        'lblReserve
        '
        resources.ApplyResources(Me.lblReserve, "lblReserve")
        Me.lblReserve.Name = "lblReserve"
        '
        'lblUserSettingsPath
        '
        resources.ApplyResources(Me.lblUserSettingsPath, "lblUserSettingsPath")
        Me.lblUserSettingsPath.Name = "lblUserSettingsPath"
        '
        'btnExcel
        '
        resources.ApplyResources(Me.btnExcel, "btnExcel")
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnConfigFilePath
        '
        resources.ApplyResources(Me.btnConfigFilePath, "btnConfigFilePath")
        Me.btnConfigFilePath.Name = "btnConfigFilePath"
        Me.btnConfigFilePath.UseVisualStyleBackColor = True
        '
        'btnUserSettingsPath
        '
        resources.ApplyResources(Me.btnUserSettingsPath, "btnUserSettingsPath")
        Me.btnUserSettingsPath.Name = "btnUserSettingsPath"
        Me.btnUserSettingsPath.UseVisualStyleBackColor = True
        '
        'txt_PathExcelWorkbook
        '
        resources.ApplyResources(Me.txt_PathExcelWorkbook, "txt_PathExcelWorkbook")
        Me.txt_PathExcelWorkbook.Name = "txt_PathExcelWorkbook"
        '
        'txt_Reserve
        '
        resources.ApplyResources(Me.txt_Reserve, "txt_Reserve")
        Me.txt_Reserve.Name = "txt_Reserve"
        '
        'txt_ConfigFileUserSettings
        '
        resources.ApplyResources(Me.txt_ConfigFileUserSettings, "txt_ConfigFileUserSettings")
        Me.txt_ConfigFileUserSettings.Name = "txt_ConfigFileUserSettings"
        '
        'lblHint1
        '
        resources.ApplyResources(Me.lblHint1, "lblHint1")
        Me.lblHint1.Name = "lblHint1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRegister)
        Me.GroupBox1.Controls.Add(Me.txt_SoftwareRequestCode)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txt_SoftwareAuthorisationCode)
        Me.GroupBox1.Controls.Add(Me.lbl_ConfigDialog_GeneralKey)
        Me.GroupBox1.Controls.Add(Me.lblRegKey8)
        Me.GroupBox1.Controls.Add(Me.EMailLabel)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnRegister
        '
        resources.ApplyResources(Me.btnRegister, "btnRegister")
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'txt_SoftwareRequestCode
        '
        resources.ApplyResources(Me.txt_SoftwareRequestCode, "txt_SoftwareRequestCode")
        Me.txt_SoftwareRequestCode.Name = "txt_SoftwareRequestCode"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txt_SoftwareAuthorisationCode
        '
        resources.ApplyResources(Me.txt_SoftwareAuthorisationCode, "txt_SoftwareAuthorisationCode")
        Me.txt_SoftwareAuthorisationCode.Name = "txt_SoftwareAuthorisationCode"
        '
        'lbl_ConfigDialog_GeneralKey
        '
        resources.ApplyResources(Me.lbl_ConfigDialog_GeneralKey, "lbl_ConfigDialog_GeneralKey")
        Me.lbl_ConfigDialog_GeneralKey.Name = "lbl_ConfigDialog_GeneralKey"
        '
        'lblRegKey8
        '
        Me.lblRegKey8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblRegKey8, "lblRegKey8")
        Me.lblRegKey8.Name = "lblRegKey8"
        '
        'EMailLabel
        '
        resources.ApplyResources(Me.EMailLabel, "EMailLabel")
        Me.EMailLabel.Name = "EMailLabel"
        Me.EMailLabel.TabStop = True
        '
        'frmAdminConfigCustomDialog
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblHint1)
        Me.Controls.Add(Me.txt_ConfigFileUserSettings)
        Me.Controls.Add(Me.txt_Reserve)
        Me.Controls.Add(Me.txt_PathExcelWorkbook)
        Me.Controls.Add(Me.btnUserSettingsPath)
        Me.Controls.Add(Me.btnConfigFilePath)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.lblUserSettingsPath)
        Me.Controls.Add(Me.lblReserve)
        Me.Controls.Add(Me.lblExcelWorkBookPath)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdminConfigCustomDialog"
        Me.TopMost = True
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents lblExcelWorkBookPath As System.Windows.Forms.Label
    Friend WithEvents lblReserve As System.Windows.Forms.Label
    Friend WithEvents lblUserSettingsPath As System.Windows.Forms.Label
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnConfigFilePath As System.Windows.Forms.Button
    Friend WithEvents btnUserSettingsPath As System.Windows.Forms.Button
    Friend WithEvents txt_PathExcelWorkbook As System.Windows.Forms.TextBox
    Friend WithEvents txt_Reserve As System.Windows.Forms.TextBox
    Friend WithEvents txt_ConfigFileUserSettings As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblHint1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents txt_SoftwareRequestCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_SoftwareAuthorisationCode As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ConfigDialog_GeneralKey As System.Windows.Forms.Label
    Friend WithEvents lblRegKey8 As System.Windows.Forms.Label
    Friend WithEvents EMailLabel As System.Windows.Forms.LinkLabel
End Class
