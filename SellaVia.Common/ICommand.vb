' Command contract: Execute, a CanExecute test on the same parameter, and a change event.
Option Explicit On

Public Interface ICommand

	Function CanExecute(ByVal parameter As Object) As Boolean
	Event CanExecuteChanged As EventHandler
	Sub Execute(ByVal parameter As Object)

End Interface
