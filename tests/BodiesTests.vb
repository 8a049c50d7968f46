Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

' Bodies and the simulation.
Public Class BodiesTests
    ' A body's spin comes from its rotation period: one turn per period, and the same formula turns
    ' the spin back into the period. A period of zero means the body does not spin.
    <Theory>
    <InlineData(24.0, 360.0 / 86400.0)>
    <InlineData(1.0, 0.1)>
    <InlineData(0.0, 0.0)>
    Public Sub SpinFollowsTheRotationPeriod(hours As Double, degreesPerSecond As Double)
        Assert.Equal(degreesPerSecond, AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.PHEEJJGDPFLNNJGHILKIIHMKJOBOJHIFJIBH(hours), 12)
        Assert.Equal(hours, AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.AFPEPEEKCIDOOJKBFNPPDPEKDFGAFCMKJJMC(degreesPerSecond), 9)
    End Sub
End Class
