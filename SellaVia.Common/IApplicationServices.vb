Option Explicit On
Option Strict On

#Region " Imports "
Imports System.ComponentModel
#End Region

''' <summary>
''' All Services giving Access to the Application need to
''' be derived from this Class
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IApplicationServices

	Function GetService(ByVal serviceType As Type) As IService
	''' <summary>
	''' Services can be added by type or by instance, but they are looked up and removed only by
	''' type.
	''' </summary>
	Sub AddService(ByVal serviceType As Type)
	Sub AddService(ByVal service As IService)
	Sub RemoveService(ByVal serviceType As Type)

End Interface
