''' <summary>
''' Signature of handlers that take a sender and TabPageChangeEventArgs, for selected-tab-page
''' change events.
''' </summary>
Public Delegate Sub SelectedTabPageChangeEventHandler(ByVal sender As Object, ByVal e As TabPageChangeEventArgs)
