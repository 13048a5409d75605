Option Explicit On
Option Strict On

#Region " Imports "
Imports System.ComponentModel
#End Region

''' <summary>
''' implements a Geometry Status
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IGeometryCase

	''' <summary>
	''' Read-only; this contract offers no way to change a case's ID.
	''' </summary>
	ReadOnly Property ID() As String

End Interface
