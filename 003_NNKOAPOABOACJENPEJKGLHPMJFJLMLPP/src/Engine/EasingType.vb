Namespace Engine
    ' Curve shapes the easing functions select on (Easing.vb).
    Public Enum EasingType
        Instant
        Linear
        Sine
        Quadratic
        Cubic
        Quartic
        Quintic
    End Enum
End Namespace
