Option Explicit On

''' <summary>
''' Defines that a class is a Composite
''' </summary>
<System.ComponentModel.TypeConverterAttribute( _
	GetType(System.ComponentModel.ExpandableObjectConverter))> _
Public Interface IComposite(Of T)

	''' <summary>
	''' ReadOnly only stops replacing the list; the returned list itself can still be changed.
	''' </summary>
	ReadOnly Property List() As List(Of T)

End Interface
