''' <summary>
''' Handler signature for the design code service's DesignCodeChanged notification.
''' </summary>
Public Delegate Sub DesignCodeChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
