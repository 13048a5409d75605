#Region " Option & Imports "
Option Explicit On

Imports System.ComponentModel
#End Region

''' <summary>
''' Base for all View Classes
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IView

	''' <summary>
	''' Same signature as PropertyChangedEventHandler, so a view can subscribe directly to model
	''' changes.
	''' </summary>
	Sub ModelPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)

End Interface
