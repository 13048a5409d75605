Option Explicit On

#Region " Imports "
Imports System.ComponentModel
#End Region

''' <summary>
''' Base for all Model Classes; the type of IController.Model.
''' </summary>
<TypeConverterAttribute(GetType(ExpandableObjectConverter))> _
Public Interface IModel

End Interface
