Public Interface IHDSoftReg
    ''' <summary>
    ''' Gets the request key for the current program ID on the current device on which the program run
    ''' </summary>
    ''' <value>1552-0001-ML76</value>
    ReadOnly Property Requestkey() As String
    ''' <summary>
    ''' Gets or sets the answer key (may be set on The CheckFromSettings method)
    ''' </summary>
    ''' <value>1552-0001-ML76</value>
    ''' <remarks>
    ''' If version 1.0.3 or greater should be used then set the answerkey of a DEMO like so: DEMO1552-0001-ML76
    ''' The API will automatically strip the DEMO prefix from the answerkey when checking or verifying
    ''' </remarks>
    Property Answerkey() As String
    ''' <summary>
    ''' Gets or sets the program ID of the developed application, such as 001, 002 or 600.
    ''' </summary>
    Property ProgramID As String
    ''' <summary>
    ''' Gets or sets the general key that unlocks the program without a device bound answer key
    ''' </summary>
    Property GeneralKey As String
    ''' <summary>
    ''' Gets the remaining term in days of the current answerkey 
    ''' after calling the Check method
    ''' </summary>
    ''' <returns>Returns 0 or less if the answerkey is no longer valid. Example: 365</returns>
    ReadOnly Property RemainingTerm() As Integer
    ''' <summary>
    ''' Gets the expiration date of the current answerkey
    ''' after calling the Check method
    ''' </summary>
    ''' <value>01.01.2015</value>
    ReadOnly Property ExpirationDate() As Date
    ''' <summary>
    ''' Gets the Boolean value indicates if request key validated successfully
    ''' </summary>
    ReadOnly Property IsOk() As Boolean
    ''' <summary>
    ''' Gets the Boolean value indicates if answer key validated successfully for current request key
    ''' </summary>
    ReadOnly Property IsKeysOk() As Boolean
    ''' <summary>
    ''' Gets the Boolean value indicates if the expiration date of the answerkey greated than the current date
    ''' </summary>
    ReadOnly Property IsDateOk() As Boolean
    ''' <summary>
    ''' Get the Boolean value indicates if the answerkey that validated in this session is the DEMO key
    ''' </summary>
    ''' <returns>Returns TRUE because the answer key is DEMO type (DEMO1552-0001-ML76). Otherwise FALSE</returns>
    ReadOnly Property IsDemoVersion() As Boolean


    Function GetAnswerKeyForeign(ByVal foreignRequestKey As String, ByVal expirationDate As Date) As String

    Function Check() As Boolean
    Function Check(ByVal answerKey As String) As Boolean
    Function CheckFromSettings() As Boolean
    Function CheckFromSettings(ByVal waitingPeriod As Integer) As Boolean


    Sub Save()
    Sub Save(ByVal FileName As String)
End Interface


Public Interface IHDSoftReg3rdParty
    Inherits IHDSoftReg
    Property ProgramName3rdParty() As String
    Function CheckFromSettings(ByVal waitingPeriod As Integer, Optional ByVal ProgramName3rdParty As String = "") As Boolean
    Property ExitCode() As Integer

End Interface
