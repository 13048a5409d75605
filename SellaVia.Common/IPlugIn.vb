' Plug-in contract: Activate hands the plug-in the application's service registry, and DeActivate
' is its counterpart.
Option Explicit On
Option Strict On

#Region " Imports "
Imports System.ComponentModel
#End Region

<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IPlugIn

	Sub Activate(ByVal applicationServices As IApplicationServices)
	Sub DeActivate()

End Interface
