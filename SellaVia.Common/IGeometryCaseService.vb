' Service contract that lists the available geometry cases and holds the current one. The current
' case can be set as an object or as a string, and the service raises GeometryCaseChanged.
#Region " Option & Imports "
Option Explicit On

Imports System.ComponentModel
#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IGeometryCaseService : Inherits IService
	
	Event GeometryCaseChanged As GeometryCaseChangedHandler

	ReadOnly Property AvailableCases() As List(Of IGeometryCase)
	Property GeometryCase() As IGeometryCase
	Sub SetGeometryCaseAsString(ByVal newCode As String)

End Interface
