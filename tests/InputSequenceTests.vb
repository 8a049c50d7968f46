Imports KeySequences

' The key sequences fed with each frame's newly pressed key (DirectInput codes, 0 = none).
Public Class InputSequenceTests
    Private Shared ReadOnly Konami As Integer() = {200, 0, 200, 208, 0, 208, 203, 205, 203, 205, 0, 48, 30}

    Private Shared Function Plays(feed As Action(Of Integer), keys As Integer()) As Boolean
        Dim before = Rendering.EasterEggEffects.PlayCount
        For Each k In keys : feed(k) : Next
        Return Rendering.EasterEggEffects.PlayCount > before
    End Function

    <Fact> Public Sub KonamiPlaysItsEffectOnlyWhenComplete()
        Dim s As New KonamiSequence
        Assert.True(Plays(AddressOf s.HandleKey, Konami))
        Assert.Equal(EffectTypes.EasterEggKind.Konami, Rendering.EasterEggEffects.LastPlayed)
        Assert.Equal(0, s.Stage)
        Assert.False(Plays(AddressOf s.HandleKey, {200, 200, 208, 208, 203, 205, 203, 205, 30, 48}))
    End Sub

    ' A wrong key that is the first key of the sequence already counts as the start of a new attempt.
    <Fact> Public Sub KonamiRestartsOnAnUpInTheWrongPlace()
        Dim s As New KonamiSequence
        Assert.True(Plays(AddressOf s.HandleKey, {200, 200, 208, 200, 200, 208, 208, 203, 205, 203, 205, 48, 30}))
    End Sub

    <Theory>
    <InlineData(New Integer() {5, 3}, True)>
    <InlineData(New Integer() {5, 0, 0, 3}, True)>
    <InlineData(New Integer() {5, 4, 3}, False)>
    <InlineData(New Integer() {3, 5}, False)>
    Public Sub FortyTwoNeedsFourThenTwo(keys As Integer(), played As Boolean)
        Dim s As New FortyTwoSequence
        Assert.Equal(played, Plays(AddressOf s.HandleKey, keys))
    End Sub
End Class
