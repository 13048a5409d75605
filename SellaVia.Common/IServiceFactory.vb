' Factory contract whose single method, CreateService, yields an IService instance.
Option Explicit On

#Region " Imports "

Imports System.ComponentModel

#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IServiceFactory

	Function CreateService() As IService

End Interface
