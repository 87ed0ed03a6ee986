' Contract for adding to and reading a running integer total.
Namespace LifeStyles
Public Interface ICountingService
    Sub AddAmount(ByVal amount As Integer)
    ReadOnly Property TotalCount() As Integer
End Interface
End Namespace
