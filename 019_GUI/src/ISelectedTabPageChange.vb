''' <summary>
''' Handler signature for tab page changes; the event data arrives in TabPageChangeEventArgs.
''' </summary>
Public Delegate Sub SelectedTabPageChangeEventHandler(ByVal sender As Object, ByVal e As TabPageChangeEventArgs)
