''' <summary>
''' Handler signature for the measure unit service's MeasureUnitChanged notification.
''' </summary>
Public Delegate Sub MeasureUnitChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
