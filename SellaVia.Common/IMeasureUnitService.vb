Option Explicit On
Option Strict On

#Region " Imports "
Imports System.ComponentModel
#End Region

''' <summary>
''' Defines the Services to Access Units of Measure
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IMeasureUnitService : Inherits IMeasurementBaseService

	''' <summary>
	''' This event is the only member added here; all other members come from
	''' IMeasurementBaseService.
	''' </summary>
	Event MeasureUnitChanged As MeasureUnitChangedHandler

End Interface
