Namespace PrintPreview
''' <summary>
''' Handler for the change of the current page.
''' </summary>
Public Delegate Sub AwCurrentPageChangedEventHandler(ByVal sender As Object, ByVal e As AwGraphicsEventArgs)
End Namespace
