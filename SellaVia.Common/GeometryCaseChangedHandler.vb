''' <summary>
''' Handler signature for the geometry case service's GeometryCaseChanged notification.
''' </summary>
Public Delegate Sub GeometryCaseChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
