' Base contract for application services, each identified by a read-only Name.
Option Explicit On

#Region " Imports "

Imports System.ComponentModel

#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IService

	ReadOnly Property Name() As String

End Interface
