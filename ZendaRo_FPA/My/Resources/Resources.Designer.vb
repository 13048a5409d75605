Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZendaRo_FPA.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _Error() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_Error", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Anotation32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Anotation32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Attention() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Attention", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Attention32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Attention32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BackGroundUpdaterAskUser_2() As String
            Get
                Return ResourceManager.GetString("BackGroundUpdaterAskUser_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BackGroundUpdaterAskUser_Caption() As String
            Get
                Return ResourceManager.GetString("BackGroundUpdaterAskUser_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BackGroundUpdaterAskUser_Caption_0() As String
            Get
                Return ResourceManager.GetString("BackGroundUpdaterAskUser_Caption_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BackGroundUpdaterAskUser_Caption_1() As String
            Get
                Return ResourceManager.GetString("BackGroundUpdaterAskUser_Caption_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_1() As String
            Get
                Return ResourceManager.GetString("checkFontSize_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_2() As String
            Get
                Return ResourceManager.GetString("checkFontSize_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_3() As String
            Get
                Return ResourceManager.GetString("checkFontSize_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_4() As String
            Get
                Return ResourceManager.GetString("checkFontSize_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_5() As String
            Get
                Return ResourceManager.GetString("checkFontSize_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_6() As String
            Get
                Return ResourceManager.GetString("checkFontSize_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property checkFontSize_Caption() As String
            Get
                Return ResourceManager.GetString("checkFontSize_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DEU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DEU", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Excel2007OrHigherIsRequired() As String
            Get
                Return ResourceManager.GetString("Excel2007OrHigherIsRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ExcelMacroWarningActivate_DE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExcelMacroWarningActivate_DE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ExcelNotFoundMustExistAsLocalInstallation() As String
            Get
                Return ResourceManager.GetString("ExcelNotFoundMustExistAsLocalInstallation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property FileSystemWatcher_ArgumentException() As String
            Get
                Return ResourceManager.GetString("FileSystemWatcher_ArgumentException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property FileSystemWatcher_SystemException() As String
            Get
                Return ResourceManager.GetString("FileSystemWatcher_SystemException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ForExecutionInMicrosoftExcelX0PleasePressT() As String
            Get
                Return ResourceManager.GetString("ForExecutionInMicrosoftExcelX0PleasePressT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property frmContactEmailSubjectSales() As String
            Get
                Return ResourceManager.GetString("frmContactEmailSubjectSales", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property frmContactEmailSubjectTechnic() As String
            Get
                Return ResourceManager.GetString("frmContactEmailSubjectTechnic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property frmContactWeblink() As String
            Get
                Return ResourceManager.GetString("frmContactWeblink", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property frmMain_Background() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frmMain_Background", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property frmMain_MainTitel() As String
            Get
                Return ResourceManager.GetString("frmMain_MainTitel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GBR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GBR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_110x85() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_110x85", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_150x116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_150x116", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_86x67() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_86x67", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_Logo_New_Contact() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_Logo_New_Contact", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Information() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Information", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Information32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Information32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_CitrixAccessToConfiguratinFileFailed() As String
            Get
                Return ResourceManager.GetString("Msg_CitrixAccessToConfiguratinFileFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_CitrixAccessToConfiguratinFileFailed_Caption() As String
            Get
                Return ResourceManager.GetString("Msg_CitrixAccessToConfiguratinFileFailed_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_0() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_1() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_2() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_3() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_4() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_5() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_6() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Framework_3_required_Caption() As String
            Get
                Return ResourceManager.GetString("Msg_Framework_3_required_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_0() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_1() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_2() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_3() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SplashScreen_Problem_ChangingCulture() As String
            Get
                Return ResourceManager.GetString("Msg_SplashScreen_Problem_ChangingCulture", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SplashScreen_Problem_Culture() As String
            Get
                Return ResourceManager.GetString("Msg_SplashScreen_Problem_Culture", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SplashScreen_Problem_LanguageCombo() As String
            Get
                Return ResourceManager.GetString("Msg_SplashScreen_Problem_LanguageCombo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_TheExcelWorkbookWasClosed() As String
            Get
                Return ResourceManager.GetString("Msg_TheExcelWorkbookWasClosed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_thisAuthorisationCodeIsExpired() As String
            Get
                Return ResourceManager.GetString("Msg_thisAuthorisationCodeIsExpired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgApplicationCannotBeStarted() As String
            Get
                Return ResourceManager.GetString("msgApplicationCannotBeStarted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgCaptionSoftwareRegistration() As String
            Get
                Return ResourceManager.GetString("msgCaptionSoftwareRegistration", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgCouldNotStartEMailClient() As String
            Get
                Return ResourceManager.GetString("msgCouldNotStartEMailClient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgErrorDuringVerify() As String
            Get
                Return ResourceManager.GetString("msgErrorDuringVerify", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgErrorHasOccurred() As String
            Get
                Return ResourceManager.GetString("msgErrorHasOccurred", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgExcelWorkbookDamaged() As String
            Get
                Return ResourceManager.GetString("msgExcelWorkbookDamaged", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgMissingRequiredInformation() As String
            Get
                Return ResourceManager.GetString("msgMissingRequiredInformation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgPleaseReinstallThisApplication() As String
            Get
                Return ResourceManager.GetString("msgPleaseReinstallThisApplication", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgStartUP_APreviousInstanceOfThisApplicationIsAlreadyOpen() As String
            Get
                Return ResourceManager.GetString("msgStartUP_APreviousInstanceOfThisApplicationIsAlreadyOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgStartUP_HSCApplicationPreInstanceDetected() As String
            Get
                Return ResourceManager.GetString("msgStartUP_HSCApplicationPreInstanceDetected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgTheRequiredApplicationMicrosoftExcelIsNotFound() As String
            Get
                Return ResourceManager.GetString("msgTheRequiredApplicationMicrosoftExcelIsNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgUnableToOpenLinkThatWasClicked() As String
            Get
                Return ResourceManager.GetString("msgUnableToOpenLinkThatWasClicked", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoNetworkAdapter_0() As String
            Get
                Return ResourceManager.GetString("NoNetworkAdapter_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoNetworkAdapter_1() As String
            Get
                Return ResourceManager.GetString("NoNetworkAdapter_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Note_BETA_DE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Note_BETA_DE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property PleaseEndTheCurrentRunningExcelProgram() As String
            Get
                Return ResourceManager.GetString("PleaseEndTheCurrentRunningExcelProgram", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Register_White() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Register_White", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Splash_about() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Splash_about", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SplashHeaderText() As String
            Get
                Return ResourceManager.GetString("SplashHeaderText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SplashStartButtonText() As String
            Get
                Return ResourceManager.GetString("SplashStartButtonText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property StatusMsg_ApplicationWillShutDown() As String
            Get
                Return ResourceManager.GetString("StatusMsg_ApplicationWillShutDown", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property StatusMsg_ExcelIsRunning() As String
            Get
                Return ResourceManager.GetString("StatusMsg_ExcelIsRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property StatusMsg_PleaseClickTheStartButton() As String
            Get
                Return ResourceManager.GetString("StatusMsg_PleaseClickTheStartButton", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property StatusMsg_ProblemExcelNotFound() As String
            Get
                Return ResourceManager.GetString("StatusMsg_ProblemExcelNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TheProgramIsStartedWithoutCheckingTheSoftw() As String
            Get
                Return ResourceManager.GetString("TheProgramIsStartedWithoutCheckingTheSoftw", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ThisProgramCanNotBeStartedSimultaneouslyTw() As String
            Get
                Return ResourceManager.GetString("ThisProgramCanNotBeStartedSimultaneouslyTw", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ThisProgramCanNotBeUsedOnThisSystemX0X0Mic() As String
            Get
                Return ResourceManager.GetString("ThisProgramCanNotBeUsedOnThisSystemX0X0Mic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UnableToOpenWeblink() As String
            Get
                Return ResourceManager.GetString("UnableToOpenWeblink", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsageOfStartArguments() As String
            Get
                Return ResourceManager.GetString("UsageOfStartArguments", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property WebLink_UnableToOpenLinkThatWasClicked() As String
            Get
                Return ResourceManager.GetString("WebLink_UnableToOpenLinkThatWasClicked", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
