''' <summary>
''' Event handler signatures that report the completion of async operations, commands and
''' operations, each taking the sender and its completion arguments.
''' </summary>
Public Delegate Sub AsyncOpCompletedEventHandler(ByVal sender As Object, ByVal e As AsyncOpCompletedEventArgs)
Public Delegate Sub CommandCompletedEventHandler(ByVal sender As Object, ByVal e As CommandCompletedEventArgs)
Public Delegate Sub OperationCompletedEventHandler(ByVal sender As Object, ByVal e As OperationCompletedEventArgs)
