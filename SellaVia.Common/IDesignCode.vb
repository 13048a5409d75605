' Read-only description of a design code: an ID, plus a ContryID string and a ContryCode integer.
Option Explicit On
Option Strict On

#Region " Imports "
Imports System.ComponentModel
#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IDesignCode

	ReadOnly Property ID() As String
	ReadOnly Property ContryID() As String
	ReadOnly Property ContryCode() As Integer

End Interface
