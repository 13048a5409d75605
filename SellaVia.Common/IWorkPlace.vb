Option Explicit On

''' <summary>
''' Defines a Property to store the name of the workplace 
''' a class belongs to.
''' </summary>
Public Interface IWorkPlace

	''' <summary>
	''' The inline signature gives this event its own implicit delegate type, not EventHandler.
	''' </summary>
	Event WorkPlaceChanged(ByVal sender As Object, ByVal e As EventArgs)
	Property WorkPlace() As String

End Interface
