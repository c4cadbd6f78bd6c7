Namespace RequestMusic

    ''' <summary>
    ''' Handlers receive the sender and the completion arguments of GetOpenRequests.
    ''' </summary>
    Public Delegate Sub GetOpenRequestsCompletedEventHandler(ByVal sender As Object, ByVal e As GetOpenRequestsCompletedEventArgs)

End Namespace
