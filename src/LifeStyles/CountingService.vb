' Keeps a running total of added amounts. Transient makes Windsor create a new instance on each
' resolve, so totals are not shared.
Imports Castle.Core

Namespace LifeStyles
<Transient()> _
Public Class CountingService
    Implements ICountingService

    Private _amount As Integer = 0

    Public Sub AddAmount(ByVal amount As Integer) Implements ICountingService.AddAmount
        ' Overflow raises OverflowException under Visual Basic's default checked arithmetic.
        Me._amount = Me._amount + amount
    End Sub

    Public ReadOnly Property TotalCount() As Integer Implements ICountingService.TotalCount
        Get
            Return Me._amount
        End Get
    End Property
End Class
End Namespace
