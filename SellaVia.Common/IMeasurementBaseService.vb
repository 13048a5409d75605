Option Explicit On

#Region " Imports "
Imports System.ComponentModel
#End Region

''' <summary>
''' Base of the measurement services such as IMeasureUnitService.
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IMeasurementBaseService : Inherits IService

End Interface
