' Controller contract that holds one model and attaches or detaches views. It raises its own
' property changes and offers a handler shaped for model PropertyChanged events.
Imports System.ComponentModel

<System.ComponentModel.TypeConverterAttribute( _
   GetType(System.ComponentModel.ExpandableObjectConverter))> _
Public Interface IController : Inherits INotifyPropertyChanged

	Property Model() As IModel
	Property Enabled() As Boolean
	Sub ModelPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
	Sub Attach(ByVal view As IView)
	Sub Detach(ByVal view As IView)
	Sub Refresh()

End Interface
