Option Explicit On

''' <summary>
''' A list of recently used files, shown in a menu.
''' </summary>
Public Interface IRecentFileList

	Event Click(ByVal sFileName As String)
	Property MaxCount() As Byte

End Interface
