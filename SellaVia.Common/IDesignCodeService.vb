' Service contract that lists the available design codes and holds the current one. The current
' code can be set as an object or as a string, and the service raises DesignCodeChanged.
#Region " Option & Imports "
Option Explicit On

Imports System.ComponentModel
#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IDesignCodeService : Inherits IService
	
	Event DesignCodeChanged As DesignCodeChangedHandler

	ReadOnly Property AvailableCodes() As List(Of IDesignCode)
	Property Code() As IDesignCode
	Sub SetCodeAsString(ByVal newCode As String)

End Interface
