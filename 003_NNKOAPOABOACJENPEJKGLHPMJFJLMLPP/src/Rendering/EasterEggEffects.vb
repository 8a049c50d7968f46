' Effects that the key sequences (KeySequences.KonamiSequence, FortyTwoSequence) play, and the hand-over to whoever shows them.
Public Class EffectTypes
    Public Enum EasterEggKind
        Konami
        FortyTwo
    End Enum
    Public Enum PlayMode
        Normal
    End Enum
End Class

Namespace Rendering
Public Class EasterEggEffects
    ' Raised for every effect played; the last one and the count stay readable.
    Public Shared Event Played(ByVal kind As EffectTypes.EasterEggKind, ByVal mode As EffectTypes.PlayMode)
    Public Shared LastPlayed As EffectTypes.EasterEggKind?
    Public Shared PlayCount As Integer

    Public Shared Sub Play(ByVal kind As EffectTypes.EasterEggKind, ByVal mode As EffectTypes.PlayMode)
        LastPlayed = kind
        PlayCount += 1
        RaiseEvent Played(kind, mode)
    End Sub
End Class
End Namespace
